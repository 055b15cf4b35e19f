Option Strict On
Namespace LorraRia

''' <summary>
''' Answers for one date given as text when the object is created, and the result is read through
''' SyukujitsuPro. Only holiday names are returned; Sundays themselves are never reported.
''' </summary>
Public Class KokuminSyukujitsu

    ''' <summary>
    ''' Raw text from the constructor. It is never changed afterwards and is parsed again with
    ''' IsDate and CDate on every read of SyukujitsuPro, so one instance always answers for the same
    ''' date.
    ''' </summary>
    Private yyyymmdd As String
    ''' <summary>
    ''' SyukujitsuCheck writes its finding here instead of returning it. SyukujitsuPro reads the
    ''' field after each call and finally returns it, and "" means no holiday was found.
    ''' </summary>
    Private Syukujitsu As String           '祝日
    ''' <summary>
    ''' Result for the day before, copied out so it survives when the field above is cleared and
    ''' reused for the next call. Only the 国民の休日 test reads it.
    ''' </summary>
    Private SyukujitsuMae As String        '祝日の前日
    ''' <summary>
    ''' Result for the day after, kept for the same reason and read only by the 国民の休日 test.
    ''' </summary>
    Private SyukujitsuAto As String        '祝日の翌日


    Public Sub New(yyyymmdd As String)
        ' Stored as given and parsed only when SyukujitsuPro is read, so bad input yields "" there
        ' rather than an error here.
        Me.yyyymmdd = yyyymmdd
    End Sub

    '------------------------------------------------------------------------------------------
    '祝日判定取得
    '------------------------------------------------------------------------------------------
    Public ReadOnly Property SyukujitsuPro() As String
        Get
            ' Every read recomputes from scratch and overwrites all three fields, so two threads
            ' reading one instance at once can mix their results.
            Syukujitsu = ""
            SyukujitsuMae = ""
            SyukujitsuAto = ""

            ' Text that does not parse as a date skips every check and returns "". The first and
            ' last representable dates make AddDays throw.
            If IsDate(yyyymmdd) Then
                ' The field is reset before each of the three calls because SyukujitsuCheck only
                ' ever sets it. The neighbours are checked first and copied out, and the day
                ' itself last, so the field holds the day's own result when it is returned.
                Syukujitsu = ""
                ' CDate parses the same text IsDate has just accepted. The neighbour goes through
                ' the same routine, so its result can be 振替休日 but never 国民の休日, because that label
                ' is added only in this property and never inside SyukujitsuCheck.
                SyukujitsuCheck(CDate(yyyymmdd).AddDays(-1))     '祝日チェック
                ' The copy has to happen before the next reset. Otherwise the day-before result
                ' would be lost when the field is cleared for the next call.
                SyukujitsuMae = Syukujitsu

                Syukujitsu = ""
                ' The day after is checked separately from the day before, so both copies exist
                ' before the day itself is examined.
                SyukujitsuCheck(CDate(yyyymmdd).AddDays(1))      '祝日チェック
                SyukujitsuAto = Syukujitsu

                Syukujitsu = ""
                ' Example: "2026/09/22". The day before, 2026/09/21, is the third Monday of
                ' September and gives 敬老の日. The day after, 2026/09/23, gives 秋分の日 (2026 Mod 4 = 2,
                ' in the 1950–2074 range). The day itself matches nothing, so the test below
                ' returns 国民の休日.
                SyukujitsuCheck(CDate(yyyymmdd))             '祝日チェック

                '当日が祝日でなく、前日と翌日が祝日であれば「国民の休日」
                If Syukujitsu = "" AndAlso
                   SyukujitsuMae <> "" AndAlso
                   SyukujitsuAto <> "" Then
                    ' Any non-empty neighbour result counts, 振替休日 included, so a day between a
                    ' holiday and a substitute holiday qualifies too. Plain Sundays are never
                    ' reported as holidays, so a weekday between a holiday and a Sunday does not
                    ' qualify.
                    Syukujitsu = "国民の休日"
                End If
            End If

            ' Returns a holiday name, 振替休日, 国民の休日, or "" for an ordinary day or unparsable text.
            Return Syukujitsu
        End Get
    End Property

    '------------------------------------------------------------------------------------------
    '祝日の判定
    '------------------------------------------------------------------------------------------
    Public Sub SyukujitsuCheck(ByRef yyyymmdd As Date)

        ' Checks run in a fixed priority. First come the Monday-rule holidays and the Olympic-year
        ' スポーツの日 and 海の日, each leaving with Exit Sub on a match. Then come 山の日, the fixed dates,
        ' 天皇誕生日, the equinox tables and last the substitute-holiday tables, and each later stage
        ' runs only while Syukujitsu is still "". The Date parameter is read but never assigned,
        ' so ByRef leaves the caller's value unchanged.
        Dim Syukujitsu_Year As String '年
        Dim Syukujitsu_Month As Integer    '月
        Dim Syukujitsu_Day As Integer      '日
        Dim Syukujitsu_MonthDayChar As String    '「月日」の文字列を合成する

        ' The year is kept as text; later steps convert it back with CDbl for comparisons and join
        ' it into date strings.
        Syukujitsu_Year = CStr(Year(yyyymmdd))
        ' The month gates each Monday-rule block, and the day number feeds the week-of-month
        ' formula used in those blocks.
        Syukujitsu_Month = yyyymmdd.Month
        Syukujitsu_Day = yyyymmdd.Day
        ' Zero-padded month/day text, so 3 February gives "02/03". Every date comparison below
        ' uses this exact "MM/dd" form.
        Syukujitsu_MonthDayChar = "" & Right("0" & CStr(Month(yyyymmdd)), 2) & "/" &
                                       Right("0" & CStr(DateAndTime.Day(yyyymmdd)), 2)

        '成人の日
        If Syukujitsu_Month = 1 Then
            ' From 2000 the second Monday of January; earlier years use the fixed 15 January.
            If CDbl(Syukujitsu_Year) >= 2000 Then
                ' Week of the month from the day number: days 1–7 give 1, 8–14 give 2, and 15–21
                ' give 3. For example, day 10 gives (9 \ 7) + 1 = 2. Together with Weekday = 2
                ' (Monday, counting Sunday as 1) this picks the second Monday.
                Select Case CInt(((Syukujitsu_Day - 1) \ 7) + 1) '第？週目
                    ' Case 2 covers days 8–14 only. Exactly one of those seven days is a Monday,
                    ' so one date per January matches. Example: 2024/01/08 gives (7 \ 7) + 1 = 2
                    ' and is a Monday, so it is 成人の日.
                    Case 2
                        If Weekday(yyyymmdd, FirstDayOfWeek.Sunday) = 2 Then
                            ' Exit Sub ends the whole check, so no later table can overwrite this
                            ' name or turn it into a substitute.
                            Syukujitsu = "成人の日" : Exit Sub     '月曜日
                        End If
                End Select
            ElseIf Syukujitsu_Day = 15 Then
                ' Before 2000 the holiday is 15 January whatever the weekday. When that day is a
                ' Sunday, the next day is caught by the 01/16 substitute case further down.
                Syukujitsu = "成人の日" : Exit Sub
            End If
        End If

        'スポーツの日
        '東京オリンピック開催のため特別に対応
        If CDbl(Syukujitsu_Year) = 2020 Then
            ' The comparison uses the padded "MM/dd" text, so the year test above is what limits
            ' this date to 2020.
            If Syukujitsu_MonthDayChar = "07/24" Then
                Syukujitsu = "スポーツの日" : Exit Sub
            End If
        ElseIf CDbl(Syukujitsu_Year) = 2021 Then
            ' Same fixed-date scheme for 2021. Because of the ElseIf chain, the October rule below
            ' is not applied in either of these two years.
            If Syukujitsu_MonthDayChar = "07/23" Then
                Syukujitsu = "スポーツの日" : Exit Sub
            End If
        ElseIf Syukujitsu_Month = 10 Then
            ' Because these are ElseIf branches, this is reached only for years other than 2020
            ' and 2021. Years after 2020 return スポーツの日, 2000 to 2019 return 体育の日, and earlier
            ' years use the fixed 10 October.
            If CDbl(Syukujitsu_Year) > 2020 Then
                ' Example: 2024/10/14 gives (13 \ 7) + 1 = 2 and is a Monday, so it is スポーツの日.
                Select Case CInt(((Syukujitsu_Day - 1) \ 7) + 1) '第？週目
                    Case 2
                        If Weekday(yyyymmdd, FirstDayOfWeek.Sunday) = 2 Then
                            Syukujitsu = "スポーツの日" : Exit Sub     '月曜日
                        End If
                End Select
            ElseIf CDbl(Syukujitsu_Year) >= 2000 Then
                ' Same second-Monday test as the branch above; only the returned name differs, for
                ' 2000 to 2019.
                Select Case CInt(((Syukujitsu_Day - 1) \ 7) + 1) '第？週目
                    Case 2
                        If Weekday(yyyymmdd, FirstDayOfWeek.Sunday) = 2 Then
                            Syukujitsu = "体育の日" : Exit Sub     '月曜日
                        End If
                End Select
            ElseIf Syukujitsu_Day = 10 Then
                ' There is no lower year bound, so any 10 October before 2000 is 体育の日. Its Sunday
                ' substitute is handled by the 10/11 case.
                Syukujitsu = "体育の日" : Exit Sub
            End If
        End If

        '海の日
        '東京オリンピック開催のため特別に対応
        If CDbl(Syukujitsu_Year) = 2020 Then
            ' In 2020 and 2021 the July holiday is a fixed date and the third-Monday rule below is
            ' skipped, so the third Monday of July is not reported in those years.
            If Syukujitsu_MonthDayChar = "07/23" Then
                Syukujitsu = "海の日" : Exit Sub
            End If
        ElseIf CDbl(Syukujitsu_Year) = 2021 Then
            If Syukujitsu_MonthDayChar = "07/22" Then
                Syukujitsu = "海の日" : Exit Sub
            End If
        ElseIf Syukujitsu_Month = 7 Then
            ' Never reached in 2020 or 2021, which are handled by the fixed dates above. From 2003
            ' it is the third Monday (days 15–21); from 1996, when it began, the fixed 20 July.
            If CDbl(Syukujitsu_Year) >= 2003 Then
                ' Example: 2024/07/15 gives (14 \ 7) + 1 = 3 and is a Monday, so it is 海の日.
                Select Case CInt(((Syukujitsu_Day - 1) \ 7) + 1) '第？週目
                    Case 3
                        If Weekday(yyyymmdd, FirstDayOfWeek.Sunday) = 2 Then
                            Syukujitsu = "海の日" : Exit Sub     '月曜日
                        End If
                End Select
            ElseIf CDbl(Syukujitsu_Year) >= 1996 AndAlso Syukujitsu_Day = 20 Then
                ' Before 1996 both branches fail, so no July date gives 海の日, and the 07/21
                ' substitute case applies only from 1996 as well.
                Syukujitsu = "海の日" : Exit Sub
            End If
        End If

        '敬老の日
        If Syukujitsu_Month = 9 Then
            ' From 2003 the third Monday of September; earlier years use the fixed 15 September.
            If CDbl(Syukujitsu_Year) >= 2003 Then
                ' Example: 2024/09/16 gives (15 \ 7) + 1 = 3 and is a Monday, so it is 敬老の日.
                Select Case CInt(((Syukujitsu_Day - 1) \ 7) + 1) '第？週目
                    Case 3
                        If Weekday(yyyymmdd, FirstDayOfWeek.Sunday) = 2 Then
                            Syukujitsu = "敬老の日" : Exit Sub         '月曜日
                        End If
                End Select
            ElseIf Syukujitsu_Day = 15 Then
                ' This fixed date applies only before 2003. Its Sunday substitute is caught by the
                ' 09/16 case, which is limited to the same years.
                Syukujitsu = "敬老の日" : Exit Sub
            End If
        End If

        '山の日
        '東京オリンピック開催のため特別に対応
        If CDbl(Syukujitsu_Year) = 2020 Then
            ' Because the general branch below is an Else, 11 August is not reported in 2020.
            If Syukujitsu_MonthDayChar = "08/10" Then
                ' Unlike the blocks above there is no Exit Sub here. The later steps are skipped
                ' only because they run while Syukujitsu is still empty.
                Syukujitsu = "山の日"
            End If
        ElseIf CDbl(Syukujitsu_Year) = 2021 Then
            ' In 2021 the holiday is on 8 August. As in 2020, the Else branch below keeps 11
            ' August from being reported.
            If Syukujitsu_MonthDayChar = "08/08" Then
                Syukujitsu = "山の日"
            End If
            If Syukujitsu_MonthDayChar = "08/09" Then
                ' 11 August is no Sunday in 2021, so the 振替休日 table's 12 August case further
                ' down does not apply to this moved date; its substitute is hard-coded here.
                Syukujitsu = "振替休日"
            End If
        Else
            ' Applies to every year other than 2020 and 2021 from 2016, when 山の日 began.
            If CDbl(Syukujitsu_Year) >= 2016 AndAlso Syukujitsu_MonthDayChar = "08/11" Then
                ' Example: 2019/08/11 gives 山の日 here. The next day, 2019/08/12, gets 振替休日 from the
                ' 08/12 case because 11 August 2019 is a Sunday.
                Syukujitsu = "山の日"
            End If
        End If

        ' At this point the field can be non-empty only through the 山の日 block, since every earlier
        ' match has already left the method. This guard stops the fixed-date table from replacing
        ' that result.
        If Syukujitsu = "" Then

            ' Fixed-date holidays; no year limits are checked here.
            Select Case Syukujitsu_MonthDayChar

                '元日
                Case "01/01"
                    ' Each name in this table is set without a weekday test. When the date is a
                    ' Sunday, the following day is handled by the matching case in the substitute
                    ' table below.
                    Syukujitsu = "元日"

                '建国記念の日
                Case "02/11"
                    Syukujitsu = "建国記念の日"

                '(～みどりの日)
                Case "04/29"
                    ' 29 April gives 昭和の日 in every year, and its Sunday substitute is the 04/30
                    ' case.
                    Syukujitsu = "昭和の日"

                '憲法記念日
                Case "05/03"
                    Syukujitsu = "憲法記念日"

                'みどりの日
                Case "05/04"
                    ' 4 May is reported in every year. This also lets it count as a holiday
                    ' neighbour in the 国民の休日 test in SyukujitsuPro.
                    Syukujitsu = "みどりの日"

                'こどもの日
                Case "05/05"
                    Syukujitsu = "こどもの日"

                '文化の日
                Case "11/03"
                    Syukujitsu = "文化の日"

                '勤労感謝の日
                Case "11/23"
                    Syukujitsu = "勤労感謝の日"

            End Select

        End If

        ' Runs only when no fixed date matched. It holds the birthday rules, which depend on the
        ' year and so cannot sit in the table above.
        If Syukujitsu = "" Then

            '天皇誕生日
            If CDbl(Syukujitsu_Year) >= 2020 AndAlso Syukujitsu_MonthDayChar = "02/23" Then
                ' From 2020 the birthday is 23 February. 2019 matches neither this rule nor the
                ' 12/23 rule below, so no 天皇誕生日 is reported that year.
                Syukujitsu = "天皇誕生日"
            End If
            ' The February substitute is decided here rather than in the 振替休日 table. For example,
            ' 2025/02/24 qualifies because CDate("2025/02/23") falls on a Sunday.
            If CDbl(Syukujitsu_Year) >= 2020 AndAlso Syukujitsu_MonthDayChar = "02/24" AndAlso
               CDate(Syukujitsu_Year & "/02/23").DayOfWeek = DayOfWeek.Sunday Then
                Syukujitsu = "振替休日"
            End If
            ' Up to 2018 the birthday is 23 December, with its Sunday substitute in the 12/24 case
            ' further down.
            If CDbl(Syukujitsu_Year) <= 2018 AndAlso Syukujitsu_MonthDayChar = "12/23" Then
                Syukujitsu = "天皇誕生日"
            End If

            ' Equinox dates follow a four-year cycle. Year Mod 4 picks the residue class, and each
            ' range lists the consecutive years of that class that share one date. Together the
            ' four cases cover 1900 to 2099, so any other year gets no equinox and no equinox
            ' substitute.
            If Syukujitsu = "" Then
                '日付を求める祝日・振り替え休日判定
                '春分の日・秋分の日
                Select Case CInt(CDbl(Syukujitsu_Year) Mod 4)
                    ' Example: 2024 Mod 4 = 0 and lies in 1960–2088, so 2024/03/20 is 春分の日. The
                    ' years 2092 and 2096 move to 19 March.
                    Case 0
                        If CDbl(Syukujitsu_Year) >= 1900 AndAlso
                           CDbl(Syukujitsu_Year) <= 1956 Then
                            If Syukujitsu_MonthDayChar = "03/21" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                        If CDbl(Syukujitsu_Year) >= 1960 AndAlso
                           CDbl(Syukujitsu_Year) <= 2088 Then
                            If Syukujitsu_MonthDayChar = "03/20" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                        If CDbl(Syukujitsu_Year) >= 2092 AndAlso
                           CDbl(Syukujitsu_Year) <= 2096 Then
                            If Syukujitsu_MonthDayChar = "03/19" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                    ' Example: 2025 Mod 4 = 1 and lies in 1993–2097, so the date is 2025/03/20.
                    Case 1
                        If CDbl(Syukujitsu_Year) >= 1901 AndAlso
                           CDbl(Syukujitsu_Year) <= 1989 Then
                            If Syukujitsu_MonthDayChar = "03/21" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                        If CDbl(Syukujitsu_Year) >= 1993 AndAlso
                           CDbl(Syukujitsu_Year) <= 2097 Then
                            If Syukujitsu_MonthDayChar = "03/20" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                    ' Example: 2022 falls in 1902–2022 and gets 21 March, while 2026 falls in the
                    ' next range and gets 20 March.
                    Case 2
                        If CDbl(Syukujitsu_Year) >= 1902 AndAlso
                           CDbl(Syukujitsu_Year) <= 2022 Then
                            If Syukujitsu_MonthDayChar = "03/21" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                        If CDbl(Syukujitsu_Year) >= 2026 AndAlso
                           CDbl(Syukujitsu_Year) <= 2098 Then
                            If Syukujitsu_MonthDayChar = "03/20" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                    ' Example: 2023 Mod 4 = 3 and lies in 1927–2055, so the date is 2023/03/21.
                    ' Only 1903 to 1923 use 22 March.
                    Case 3
                        If CDbl(Syukujitsu_Year) >= 1903 AndAlso
                           CDbl(Syukujitsu_Year) <= 1923 Then
                            If Syukujitsu_MonthDayChar = "03/22" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                        If CDbl(Syukujitsu_Year) >= 1927 AndAlso
                           CDbl(Syukujitsu_Year) <= 2055 Then
                            If Syukujitsu_MonthDayChar = "03/21" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                        If CDbl(Syukujitsu_Year) >= 2059 AndAlso
                           CDbl(Syukujitsu_Year) <= 2099 Then
                            If Syukujitsu_MonthDayChar = "03/20" Then
                                Syukujitsu = "春分の日"
                            End If
                        End If
                End Select

                If Syukujitsu = "" Then
                    ' Same scheme for 秋分の日: 2024 gives 0 and falls in 2012–2096, so 22 September.
                    ' These ranges must stay in step with the 秋分の日 substitute table further down.
                    Select Case CInt(CDbl(Syukujitsu_Year) Mod 4)
                        Case 0
                            If CDbl(Syukujitsu_Year) >= 1900 AndAlso
                               CDbl(Syukujitsu_Year) <= 2008 Then
                                If Syukujitsu_MonthDayChar = "09/23" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                            If CDbl(Syukujitsu_Year) >= 2012 AndAlso
                               CDbl(Syukujitsu_Year) <= 2096 Then
                                If Syukujitsu_MonthDayChar = "09/22" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                        ' Example: 2025 Mod 4 = 1 and lies in 1921–2041, so 2025/09/23 is 秋分の日.
                        Case 1
                            If CDbl(Syukujitsu_Year) >= 1901 AndAlso
                               CDbl(Syukujitsu_Year) <= 1917 Then
                                If Syukujitsu_MonthDayChar = "09/24" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                            If CDbl(Syukujitsu_Year) >= 1921 AndAlso
                               CDbl(Syukujitsu_Year) <= 2041 Then
                                If Syukujitsu_MonthDayChar = "09/23" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                            If CDbl(Syukujitsu_Year) >= 2045 AndAlso
                               CDbl(Syukujitsu_Year) <= 2097 Then
                                If Syukujitsu_MonthDayChar = "09/22" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                        ' Example: 2026 Mod 4 = 2 and lies in 1950–2074, so the date is
                        ' 2026/09/23.
                        Case 2
                            If CDbl(Syukujitsu_Year) >= 1902 AndAlso
                               CDbl(Syukujitsu_Year) <= 1946 Then
                                If Syukujitsu_MonthDayChar = "09/24" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                            If CDbl(Syukujitsu_Year) >= 1950 AndAlso
                               CDbl(Syukujitsu_Year) <= 2074 Then
                                If Syukujitsu_MonthDayChar = "09/23" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                            If CDbl(Syukujitsu_Year) >= 2078 AndAlso
                               CDbl(Syukujitsu_Year) <= 2098 Then
                                If Syukujitsu_MonthDayChar = "09/22" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                        ' Example: 2023 falls in 1983–2099, so 2023/09/23 is 秋分の日.
                        Case 3
                            If CDbl(Syukujitsu_Year) >= 1903 AndAlso
                               CDbl(Syukujitsu_Year) <= 1979 Then
                                If Syukujitsu_MonthDayChar = "09/24" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                            If CDbl(Syukujitsu_Year) >= 1983 AndAlso
                               CDbl(Syukujitsu_Year) <= 2099 Then
                                If Syukujitsu_MonthDayChar = "09/23" Then
                                    Syukujitsu = "秋分の日"
                                End If
                            End If
                    End Select
                End If

                ' Reached only when the date is no named holiday, so a holiday itself is never
                ' reported as 振替休日. Each case is the day after a holiday and applies only when
                ' that holiday fell on a Sunday. Monday holidays need a case only for the fixed
                ' dates they had before 2000 or 2003.
                If Syukujitsu = "" Then
                    '振替休日
                    Select Case Syukujitsu_MonthDayChar
                        '元日
                        Case "01/02"
                            ' The holiday date is rebuilt from the year text and parsed with
                            ' CDate, so this relies on the year/month/day text form being
                            ' accepted.
                            If CDate(Syukujitsu_Year & "/01/01").DayOfWeek = DayOfWeek.Sunday Then
                                ' Example: 2023/01/02 gives 振替休日 because 2023/01/01 is a Sunday.
                                Syukujitsu = "振替休日"
                            End If

                        '成人の日(～1999年)
                        Case "01/16"
                            ' The year guard matches the fixed 15 January rule above. Example:
                            ' 1995/01/16 qualifies because 1995/01/15 is a Sunday.
                            If CDbl(Syukujitsu_Year) < 2000 AndAlso
                               CDate(Syukujitsu_Year & "/01/15").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '建国記念の日
                        Case "02/12"
                            ' Example: 2024/02/12 gives 振替休日 because 2024/02/11 is a Sunday.
                            If CDate(Syukujitsu_Year & "/02/11").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '昭和の日(～みどりの日)
                        Case "04/30"
                            ' Example: 2018/04/30 gives 振替休日 because 2018/04/29 is a Sunday.
                            If CDate(Syukujitsu_Year & "/04/29").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        'こどもの日
                        Case "05/06"
                            ' From 2007 4 and 5 May are holidays too, so a Sunday on any of 3, 4
                            ' or 5 May moves the substitute to 6 May. For example, when 3 May is a
                            ' Sunday, 4 and 5 May are already holidays, so 6 May is the first free
                            ' day. Before 2007 the substitute was only ever the next day.
                            If CDbl(Syukujitsu_Year) >= 2007 AndAlso CDate(Syukujitsu_Year & "/05/03").DayOfWeek = DayOfWeek.Sunday Then
                                ' Example: in 2020, 3 May is a Sunday, so this first test marks
                                ' 2020/05/06.
                                Syukujitsu = "振替休日"
                            End If
                            ' Example: in 2025, 4 May is a Sunday and 5 May is already a holiday,
                            ' so 2025/05/06 is the substitute.
                            If CDbl(Syukujitsu_Year) >= 2007 AndAlso CDate(Syukujitsu_Year & "/05/04").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If
                            ' This test has no year bound, so a Sunday 5 May moves the substitute
                            ' to 6 May in any year. Before 2007 it is the only way 6 May
                            ' qualifies.
                            If CDate(Syukujitsu_Year & "/05/05").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日" 'こどもの日
                            End If

                        '海の日(1996～2002年)
                        Case "07/21"
                            ' The year range matches the fixed 20 July rule of 海の日 above, so the
                            ' substitute exists only while that rule applies.
                            If CDbl(Syukujitsu_Year) >= 1996 AndAlso CDbl(Syukujitsu_Year) < 2003 AndAlso
                               CDate(Syukujitsu_Year & "/07/20").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '山の日
                        Case "08/12"
                            ' In 2020 and 2021, 11 August is not a Sunday, so the moved 山の日 dates
                            ' of those years never reach this case.
                            If CDbl(Syukujitsu_Year) >= 2016 AndAlso
                               CDate(Syukujitsu_Year & "/08/11").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '敬老の日(～2002年)
                        Case "09/16"
                            ' The guard mirrors the fixed 15 September rule, which applies only
                            ' before 2003.
                            If CDbl(Syukujitsu_Year) < 2003 AndAlso
                               CDate(Syukujitsu_Year & "/09/15").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '体育の日(～1999年)
                        Case "10/11"
                            ' The guard mirrors the fixed 10 October rule, which applies only
                            ' before 2000.
                            If CDbl(Syukujitsu_Year) < 2000 AndAlso
                               CDate(Syukujitsu_Year & "/10/10").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '文化の日
                        Case "11/04"
                            ' Example: 2019/11/04 gives 振替休日 because 2019/11/03 is a Sunday.
                            If CDate(Syukujitsu_Year & "/11/03").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '勤労感謝の日
                        Case "11/24"
                            ' Example: 2025/11/24 gives 振替休日 because 2025/11/23 is a Sunday.
                            If CDate(Syukujitsu_Year & "/11/23").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If

                        '天皇誕生日
                        Case "12/24"
                            ' The guard matches the ≤ 2018 rule for 23 December above. Example:
                            ' 2012/12/24 qualifies because 2012/12/23 is a Sunday.
                            If CDbl(Syukujitsu_Year) <= 2018 AndAlso
                               CDate(Syukujitsu_Year & "/12/23").DayOfWeek = DayOfWeek.Sunday Then
                                Syukujitsu = "振替休日"
                            End If
                    End Select

                    ' Each range mirrors one range of the 春分の日 table above, shifted by one day: it
                    ' tests the date after the equinox and asks whether the equinox itself was a
                    ' Sunday. Changing a range in only one of the two tables leaves a holiday
                    ' without its substitute, or a substitute without its holiday.
                    If Syukujitsu = "" Then
                        '春分の日・秋分の日
                        Select Case CInt(CDbl(Syukujitsu_Year) Mod 4)
                            ' Example: for 2024 the only candidate is 03/21, and it is marked only
                            ' if CDate("2024/03/20") is a Sunday.
                            Case 0
                                If CDbl(Syukujitsu_Year) >= 1900 AndAlso
                                   CDbl(Syukujitsu_Year) <= 1956 Then
                                    If Syukujitsu_MonthDayChar = "03/22" Then
                                        If CDate(Syukujitsu_Year & "/03/21").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 1960 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2088 Then
                                    If Syukujitsu_MonthDayChar = "03/21" Then
                                        If CDate(Syukujitsu_Year & "/03/20").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 2092 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2096 Then
                                    If Syukujitsu_MonthDayChar = "03/20" Then
                                        If CDate(Syukujitsu_Year & "/03/19").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                            Case 1
                                If CDbl(Syukujitsu_Year) >= 1901 AndAlso
                                   CDbl(Syukujitsu_Year) <= 1989 Then
                                    If Syukujitsu_MonthDayChar = "03/22" Then
                                        If CDate(Syukujitsu_Year & "/03/21").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 1993 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2097 Then
                                    If Syukujitsu_MonthDayChar = "03/21" Then
                                        If CDate(Syukujitsu_Year & "/03/20").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                            Case 2
                                If CDbl(Syukujitsu_Year) >= 1902 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2022 Then
                                    If Syukujitsu_MonthDayChar = "03/22" Then
                                        If CDate(Syukujitsu_Year & "/03/21").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 2026 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2098 Then
                                    If Syukujitsu_MonthDayChar = "03/21" Then
                                        If CDate(Syukujitsu_Year & "/03/20").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                            ' From 1903 to 1923 the equinox in this class is 22 March, so its
                            ' substitute candidate is 23 March.
                            Case 3
                                If CDbl(Syukujitsu_Year) >= 1903 AndAlso
                                   CDbl(Syukujitsu_Year) <= 1923 Then
                                    If Syukujitsu_MonthDayChar = "03/23" Then
                                        If CDate(Syukujitsu_Year & "/03/22").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 1927 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2055 Then
                                    If Syukujitsu_MonthDayChar = "03/22" Then
                                        If CDate(Syukujitsu_Year & "/03/21").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 2059 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2099 Then
                                    If Syukujitsu_MonthDayChar = "03/21" Then
                                        If CDate(Syukujitsu_Year & "/03/20").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                        End Select
                    End If

                    If Syukujitsu = "" Then
                        ' The day after each 秋分の日, with the same year ranges as the table above.
                        Select Case CInt(CDbl(Syukujitsu_Year) Mod 4)
                            Case 0
                                If CDbl(Syukujitsu_Year) >= 1900 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2008 Then
                                    If Syukujitsu_MonthDayChar = "09/24" Then
                                        If CDate(Syukujitsu_Year & "/09/23").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 2012 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2096 Then
                                    ' Example: 2024/09/23 lands in Case 0 and the 2012–2096 range,
                                    ' and CDate("2024/09/22") is a Sunday, so the result is 振替休日.
                                    If Syukujitsu_MonthDayChar = "09/23" Then
                                        If CDate(Syukujitsu_Year & "/09/22").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                            Case 1
                                If CDbl(Syukujitsu_Year) >= 1901 AndAlso
                                   CDbl(Syukujitsu_Year) <= 1917 Then
                                    If Syukujitsu_MonthDayChar = "09/25" Then
                                        If CDate(Syukujitsu_Year & "/09/24").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 1921 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2041 Then
                                    If Syukujitsu_MonthDayChar = "09/24" Then
                                        If CDate(Syukujitsu_Year & "/09/23").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 2045 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2097 Then
                                    If Syukujitsu_MonthDayChar = "09/23" Then
                                        If CDate(Syukujitsu_Year & "/09/22").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                            Case 2
                                If CDbl(Syukujitsu_Year) >= 1902 AndAlso
                                   CDbl(Syukujitsu_Year) <= 1946 Then
                                    If Syukujitsu_MonthDayChar = "09/25" Then
                                        If CDate(Syukujitsu_Year & "/09/24").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 1950 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2074 Then
                                    If Syukujitsu_MonthDayChar = "09/24" Then
                                        If CDate(Syukujitsu_Year & "/09/23").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 2078 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2098 Then
                                    If Syukujitsu_MonthDayChar = "09/23" Then
                                        If CDate(Syukujitsu_Year & "/09/22").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                            Case 3
                                If CDbl(Syukujitsu_Year) >= 1903 AndAlso
                                   CDbl(Syukujitsu_Year) <= 1979 Then
                                    ' From 1903 to 1979 this class has its equinox on 24
                                    ' September, so the substitute candidate is 25 September.
                                    If Syukujitsu_MonthDayChar = "09/25" Then
                                        If CDate(Syukujitsu_Year & "/09/24").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                                If CDbl(Syukujitsu_Year) >= 1983 AndAlso
                                   CDbl(Syukujitsu_Year) <= 2099 Then
                                    If Syukujitsu_MonthDayChar = "09/24" Then
                                        If CDate(Syukujitsu_Year & "/09/23").DayOfWeek = DayOfWeek.Sunday Then
                                            Syukujitsu = "振替休日"
                                        End If
                                    End If
                                End If
                        End Select
                    End If
                End If

            End If
        End If

    End Sub

End Class
End Namespace
