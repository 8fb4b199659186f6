' Converts between Chinese lunar dates and Gregorian dates using packed per-year tables that start
' at lunar 1900, and answers holiday, solar-term, zodiac and Chinese-numeral questions about one
' loaded date. The constructor fills every lookup table but loads no date. LunarInitDate then
' writes the shared current-date fields: lunar year, month and day, the leap flag, mvarDate and
' its solar parts. The read-only properties read those fields, so a date must be loaded before
' they mean anything. LunarHoliday reloads those fields through SolarInitDate while it works. The
' numeral and era helpers depend only on their arguments, except CNWeekDayStr, which reads
' mvarDate.
Option Explicit On

Partial Public Class UCnCalendar

    ''' <summary>
    ''' A holiday fixed by Gregorian month and day, filled from solarData four values at a time.
    ''' </summary>
    Private Structure SolarHolidayStruct
        Public Month As Integer
        Public Day As Integer
        Public Recess As Integer
        Public HolidayName As String
    End Structure
    ''' <summary>
    ''' Same four-value layout as the solar record, but keyed by lunar month and day; LunarHoliday
    ''' matches it against mvarLunarMonth and mvarLunarDay.
    ''' </summary>
    Private Structure LunarHolidayStruct
        Public Month As Integer
        Public Day As Integer
        Public Recess As Integer
        Public HolidayName As String
    End Structure
    ''' <summary>
    ''' A holiday on the Nth occurrence of a weekday in a Gregorian month; WeekDay uses Weekday
    ''' numbering, where 1 is Sunday and 7 is Saturday.
    ''' </summary>
    Private Structure WeekHolidayStruct
        Public Month As Integer
        Public WeekAtMonth As Integer
        Public WeekDay As Integer
        Public HolidayName As String
    End Structure

    ''' <summary>
    ''' Current-date state shared by the properties; LunarInitDate writes all of these fields, and
    ''' the solar fields are split out of mvarDate.
    ''' </summary>
    Private mvarSolarYear As Integer
    Private mvarSolarMonth As Integer
    Private mvarSolarDay As Integer
    Private mvarLunarYear As Integer
    Private mvarLunarMonth As Integer
    Private mvarLunarDay As Integer
    ''' <summary>
    ''' True only when the loaded month is that year's leap month and the caller passed LeapFlag.
    ''' </summary>
    Private mvarIsLeap As Boolean
    Private mvarDate As DateTime

    ''' <summary>
    ''' Untyped fields holding Object arrays built in the constructor: SolarMonthObject is indexed
    ''' by month minus one, gan, zhi and animals by cycle position, the term arrays by term number
    ''' minus one.
    ''' </summary>
    Private SolarMonthObject
    Private mvarLunarGan
    Private mvarLunarZhi
    Private mvarLunarAnimals
    Private mvarLunarTerm
    Private mvarLunarTermInfo ' 二十四节气时间(单位为分)
    Private MonthName

    ''' <summary>
    ''' Both arrays are indexed by lunar year minus 1900; the constructor fills indices 0 to 149, so
    ''' years 1900 through 2049 have data.
    ''' </summary>
    Private LunarInfo(0 To 150) As Integer
    Private LunarYearDays(0 To 150) As Integer
    ''' <summary>
    ''' ReDim makes each holiday array one slot longer than its entry count, so the last element
    ''' keeps Month 0 and never matches a real month.
    ''' </summary>
    Private SolarHolidayInfo() As SolarHolidayStruct
    Private LunarHolidayInfo() As LunarHolidayStruct
    Private WeekHolidayInfo() As WeekHolidayStruct

    ''' <summary>
    ''' Digit characters (index 0 to 10) and day prefixes used by CNDayStr.
    ''' </summary>
    Private nStr1, nStr2


    ' 初始化
    Public Sub New()
        ' No date is loaded here, so mvarDate keeps its default value until LunarInitDate runs.
        Dim n As Integer, i As Integer
        Dim lunarData() As Object, solarData() As Object, tmpInfo() As Object, weekData() As Object

        ' Per-year words read by leapMonth, lMonthDays and leapDays: the low four bits give the
        ' leap month, bits 15 down to 4 flag 30-day months 1 to 12, and bit 16 flags a 30-day leap
        ' month.
        tmpInfo = New Object() {1067992, 1067744, 1090928, 1070293, 1102432, 1104208, 1140052,
                     1070752, 1088208, 1070546, 1067744, 1090998, 1090768, 1102416,
                     1167957, 1094976, 1103520, 1093026, 1086896, 1132919, 1067376,
                     1090736, 1094837, 1075792, 1076544, 1157972, 1059680, 1086832,
                     1069810, 1067376, 1074534, 1103008, 1108560, 1076885, 1071824,
                     1059680, 1148643, 1086176, 1165527, 1100112, 1103008, 1169574,
                     1094992, 1070752, 1156532, 1058256, 1086160, 1102514, 1091920,
                     1094999, 1076384, 1094992, 1135445, 1068448, 1091024, 1131891,
                     1069776, 1092008, 1108304, 1075872, 1093286, 1092432, 1067872,
                     1092324, 1090928, 1069664, 1110627, 1104208, 1071959, 1070752,
                     1087184, 1068501, 1067728, 1090768, 1103060, 1102416, 1103192,
                     1094976, 1095072, 1152422, 1086896, 1067440, 1091956, 1090736,
                     1094266, 1075792, 1076544, 1093446, 1092448, 1086832, 1067765,
                     1067376, 1074352, 1078435, 1108560, 1076056, 1070528, 1092448,
                     1087189, 1086176, 1100128, 1104212, 1103008, 1104464, 1078610,
                     1070752, 1092535, 1058256, 1086160, 1100469, 1091920, 1094816,
                     1096356, 1092944, 1070553, 1067936, 1090992, 1134966, 1069744,
                     1091888, 1079636, 1075872, 1092944, 1071954, 1067872, 1091302,
                     1090784, 1102432, 1108581, 1103152, 1071776, 1078947, 1087184,
                     1067991, 1067728, 1090768, 1167542, 1102416, 1103136, 1105221,
                     1095072, 1070800, 1070514, 1067440, 1090935, 1090736, 1092176,
                     1159765, 1076512, 1093024}
        For i = 0 To 149
            LunarInfo(i) = CInt(tmpInfo(i))
        Next

        ' Total days of each lunar year; LunarInitDate sums these to skip whole years after 1900.
        tmpInfo = New Object() {384, 354, 355, 383, 354, 355, 384, 354, 355, 384,
                         354, 384, 354, 354, 384, 354, 355, 384, 355, 384,
                         354, 354, 384, 354, 354, 385, 354, 355, 384, 354,
                         383, 354, 355, 384, 355, 354, 384, 354, 384, 354,
                         354, 384, 355, 354, 385, 354, 354, 384, 354, 384,
                         354, 355, 384, 354, 355, 384, 354, 383, 355, 354,
                         384, 355, 354, 384, 355, 353, 384, 355, 384, 354,
                         355, 384, 354, 354, 384, 354, 384, 354, 355, 384,
                         355, 354, 384, 354, 384, 354, 354, 384, 355, 355,
                         384, 354, 354, 383, 355, 384, 354, 355, 384, 354,
                         354, 384, 354, 355, 384, 354, 385, 354, 354, 384,
                         354, 354, 384, 355, 384, 354, 355, 384, 354, 354,
                         384, 354, 355, 384, 354, 384, 354, 354, 384, 355,
                         354, 384, 355, 384, 354, 354, 384, 354, 354, 384,
                         355, 355, 384, 354, 384, 354, 354, 384, 354, 355}
        For i = 0 To 149
            LunarYearDays(i) = CInt(tmpInfo(i))
        Next

        ' Non-leap Gregorian month lengths; SolarDays supplies February itself.
        SolarMonthObject = New Object() {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}

        mvarLunarGan = New Object() {"甲", "乙", "丙", "丁", "戊", "己", "庚", "辛", "壬", "癸"}

        mvarLunarZhi = New Object() {"子", "丑", "寅", "卯", "辰", "巳", "午", "未", "申", "酉", "戌", "亥"}

        mvarLunarAnimals = New Object() {"鼠", "牛", "虎", "兔", "龙", "蛇", "马", "羊", "猴", "鸡",
                            "狗", "猪"}

        ' 二十四节气
        mvarLunarTerm = New Object() {"小寒", "大寒", "立春", "雨水", "惊蛰", "春分", "清明", "谷雨",
                         "立夏", "小满", "芒种", "夏至", "小暑", "大暑", "立秋", "处暑",
                         "白露", "秋分", "寒露", "霜降", "立冬", "小雪", "大雪", "冬至"}

        ' One offset per term in the same order as mvarLunarTerm, measured from the first term of
        ' the year; LunarTerm adds the yearly shift to each.
        mvarLunarTermInfo = New Object() {0, 21208, 42467, 63836, 85337, 107014, 128867, 150921,
                             173149, 195551, 218072, 240693, 263343, 285989, 308563,
                             331033, 353350, 375494, 397447, 419210, 440795, 462224,
                             483532, 504758}

        nStr1 = New Object() {"日", "一", "二", "三", "四", "五", "六", "七", "八", "九", "十"}

        ' Indexed by the tens digit of a lunar day: 0 gives 初, 1 gives 十, 2 gives 廿, 3 gives 卅.
        nStr2 = New Object() {"初", "十", "廿", "卅", "　"}

        ' 月份名
        MonthName = New Object() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP",
                     "OCT", "NOV", "DEC"}


        ' Flat list read in groups of month, day, Recess flag and name; dropping or adding one
        ' value shifts every later record.
        solarData = New Object() {1, 1, 1, "元旦", 2, 14, 0, "情人节", 2,
                    10, 0, "国际气象节", 3, 8, 0, "妇女节", 3, 12, 0, "植树节", 3,
                    15, 0, "消费者权益日", 4, 1, 0, "愚人节", 5, 1, 1, "劳动节",
                    5, 4, 0, "青年节", 5, 12, 0, "护士节", 5, 31, 0, "世界无烟日",
                    6, 1, 1, "儿童节", 7, 1, 0, "建党节 香港回归纪念", 8, 1,
                    0, "建军节", 8, 8, 0, "中国男子节 父亲节", 9, 9, 0,
                    "毛泽东逝世纪念", 9, 10, 0, "教师节", 9, 18, 0, "九·一八事变纪念日",
                    9, 28, 0, "孔子诞辰", 10, 1, 1, "国庆节 国际音乐日",
                    10, 6, 0, "老人节", 10, 24, 0, "联合国日", 11,
                    12, 0, "孙中山诞辰纪念", 12, 1, 0, "世界艾滋病日", 12, 3,
                    0, "世界残疾人日", 12, 20, 0, "澳门回归纪念", 12, 24, 0,
                    "平安夜", 12, 25, 0, "圣诞节", 12, 26, 0, "毛泽东诞辰纪念"}
        ' n is a multiple of four, so n / 4 is exact; the loop fills indices 0 to n / 4 - 1 and
        ' leaves the extra slot empty.
        n = UBound(solarData) + 1
        ReDim SolarHolidayInfo(CInt(n / 4))
        For i = 0 To CInt(n / 4 - 1)
            SolarHolidayInfo(i).Month = CInt(solarData(i * 4))
            SolarHolidayInfo(i).Day = CInt(solarData(i * 4 + 1))
            SolarHolidayInfo(i).Recess = CInt(solarData(i * 4 + 2))
            SolarHolidayInfo(i).HolidayName = CStr(solarData(i * 4 + 3))
        Next


        ' Same four-value layout with lunar month and day; entries need not be sorted, because
        ' LunarHoliday takes the first match in array order.
        lunarData = New Object() {1, 1, 1, "春节 弥勒佛圣诞", 1, 6, 0, "定光佛圣诞", 1,
                    15, 1, "元宵节", 2, 8, 0, "释迦牟尼佛出家", 2, 9, 0, "海空上师生日", 2,
                    15, 0, "释迦牟尼佛涅槃", 2, 19, 0, "观世音菩萨圣诞", 2, 21, 0, "普贤菩萨圣诞", 3,
                    4, 0, "清海上师圆寂日", 3, 16, 0, "准提菩萨圣诞", 4, 4, 0, "文殊菩萨圣诞 海空上师出家",
                    4, 8, 0, "释迦牟尼佛圣诞", 4, 15, 0, "佛吉祥日", 5, 5, 0, "端午节", 5,
                    13, 0, "伽蓝菩萨圣诞", 6, 3, 0, "护法韦驮尊天菩萨圣诞", 6, 19, 0, "观世音菩萨成道", 7,
                    7, 0, "七夕情人节", 7, 13, 0, "大势至菩萨圣诞", 7, 15, 0, "中元节 盂兰盆节", 8,
                    22, 0, "燃灯佛圣诞", 7, 24, 0, "龙树菩萨圣诞", 7, 30, 0, "地藏菩萨圣诞", 8,
                    15, 0, "中秋节", 9, 9, 0, "重阳节", 9, 19, 0, "观世音菩萨出家纪念日",
                    9, 30, 0, "药师琉璃光如来圣诞", 10, 5, 0, "达摩祖师圣诞", 11, 7, 0, "阿弥陀佛圣诞",
                    12, 8, 0, "腊八节 释迦如来成道日", 12, 24, 0, "小年", 12, 29, 0,
                    "华严菩萨圣诞"}
        n = UBound(lunarData) + 1
        ReDim LunarHolidayInfo(CInt(n / 4))
        For i = 0 To CInt(n / 4 - 1)
            LunarHolidayInfo(i).Month = CInt(lunarData(i * 4))
            LunarHolidayInfo(i).Day = CInt(lunarData(i * 4 + 1))
            LunarHolidayInfo(i).Recess = CInt(lunarData(i * 4 + 2))
            LunarHolidayInfo(i).HolidayName = CStr(lunarData(i * 4 + 3))
        Next


        ' Groups of month, occurrence in the month, Weekday number and name; for example 5, 2, 1
        ' is the second Sunday of May.
        weekData = New Object() {5, 2, 1, "国际母亲节", 5, 3, 1, "全国助残日",
                    6, 3, 1, "父亲节", 9, 3, 3, "国际和平日", 9, 4, 1, "国际聋人节",
                    10, 1, 2, "国际住房日", 10, 1, 4, "国际减轻自然灾害日", 11, 4,
                    5, "感恩节"}
        n = UBound(weekData) + 1
        ReDim WeekHolidayInfo(CInt(n / 4))
        For i = 0 To CInt(n / 4 - 1)
            WeekHolidayInfo(i).Month = CInt(weekData(i * 4))
            WeekHolidayInfo(i).WeekAtMonth = CInt(weekData(i * 4 + 1))
            WeekHolidayInfo(i).WeekDay = CInt(weekData(i * 4 + 2))
            WeekHolidayInfo(i).HolidayName = CStr(weekData(i * 4 + 3))
        Next

    End Sub

    ''' <summary>
    ''' 获取节气
    ''' </summary>
    Public ReadOnly Property LunarTerm() As String
        Get
            ' Each term's moment in the loaded solar year is computed, and the term name is
            ' returned if that moment falls on mvarDate's calendar day. For 1900, term 2 is 21208
            ' minutes after 1/6/1900 2:05 AM: 14 days 17 h 28 min later, which is 1/20/1900 7:33
            ' PM, so that date gives 大寒.
            Dim i As Integer, minuted As Double
            Dim dt As DateTime
            Dim current_y As Integer = mvarSolarYear
            LunarTerm = ""
            For i = 1 To 24
                ' Each year after 1900 moves every term by 525948.76 minutes.
                minuted = 525948.76 * (current_y - 1900) + mvarLunarTermInfo(i - 1)
                dt = DateAdd("n", minuted, #1/6/1900 2:05:00 AM#)
                ' DateDiff with "d" counts calendar-day boundaries, so zero means the same date
                ' whatever the time of day.
                If Math.Abs(DateDiff("d", dt, mvarDate)) = 0 Then
                    LunarTerm = mvarLunarTerm(i - 1)
                    Exit For
                End If
            Next i
        End Get
    End Property


    ''' <summary>
    ''' 获取周公历
    ''' </summary>
    Public ReadOnly Property WeekHoliday() As String
        Get
            ' The loop never exits early, so if two entries matched, the later one in the table
            ' would win; the result is an empty string when none match.
            Dim i As Integer, TheDate As DateTime, iWeekDay As Integer
            WeekHoliday = ""
            For i = 0 To UBound(WeekHolidayInfo)
                If WeekHolidayInfo(i).Month = mvarSolarMonth Then

                        iWeekDay = Weekday(mvarDate)

                        If WeekHolidayInfo(i).WeekDay = iWeekDay Then

                            ' First of the current month. Example: on the 15th, DateDiff gives 14,
                            ' and 14 \ 7 + 1 = 3, so the day is the third occurrence of its
                            ' weekday.
                            TheDate = CDate(mvarSolarMonth & "/" & 1 & "/" & mvarSolarYear)

                            ' The days since the first of the month, in whole weeks plus one, give
                            ' which occurrence of its weekday this day is. WeekAtMonth is compared
                            ' with that number.
                            If DateDiff("d", TheDate, mvarDate) \ 7 + 1 = WeekHolidayInfo(i).WeekAtMonth Then
                                WeekHoliday = WeekHolidayInfo(i).HolidayName

                            End If
                        End If
                End If
            Next
        End Get

    End Property

    ''' <summary>
    ''' 获取农历节日
    ''' </summary>
    Public ReadOnly Property LunarHoliday() As String
        Get
            Dim i As Integer, ny As Integer, d1 As DateTime, d2 As DateTime
            LunarHoliday = ""

            ' The last lunar day can be 29 or 30, so the code tests for New Year's Eve by loading
            ' the next day and checking whether the lunar year has moved on.
            If mvarLunarMonth = 12 And (mvarLunarDay = 29 Or mvarLunarDay = 30) Then
                ny = mvarLunarYear
                d1 = mvarDate
                d2 = mvarDate.AddDays(1)
                ' The comparison below depends on this call having reloaded the lunar fields for
                ' d2, while ny still holds the old lunar year.
                SolarInitDate(Year(d2), Month(d2), DateAndTime.Day(d2))
                ' When the next day starts a new lunar year, the result is 除夕 and d1 is loaded
                ' back into the shared fields.
                If ny = mvarLunarYear - 1 Then
                    LunarHoliday = "除夕"
                    SolarInitDate(Year(d1), Month(d1), DateAndTime.Day(d1))
                End If
            Else
                ' The first entry in array order wins, so the order within lunarData decides
                ' duplicate dates.
                For i = 0 To UBound(LunarHolidayInfo)
                    If LunarHolidayInfo(i).Month = mvarLunarMonth And _
                        LunarHolidayInfo(i).Day = mvarLunarDay Then
                        LunarHoliday = LunarHolidayInfo(i).HolidayName
                        Exit For
                    End If
                Next
            End If


        End Get
    End Property

    ''' <summary>
    ''' 获取公历节日
    ''' </summary>
    Public ReadOnly Property SolarHoliday() As String
        Get
            Dim i As Integer
            SolarHoliday = ""
            ' A linear scan in which the first match in table order wins; for example 10/1 returns
            ' that entry's whole name string.
            For i = 0 To UBound(SolarHolidayInfo)
                If SolarHolidayInfo(i).Month = mvarSolarMonth And SolarHolidayInfo(i).Day = mvarSolarDay Then
                    SolarHoliday = SolarHolidayInfo(i).HolidayName
                    Exit For

                End If
            Next
        End Get
    End Property ' SolarHoliday 

    ''' <summary>
    ''' 是否农历闰月
    ''' </summary>
    Public ReadOnly Property IsLeap() As Boolean
        Get
            IsLeap = mvarIsLeap
        End Get
    End Property

    ''' <summary>
    ''' 获取农历日
    ''' </summary>
    Public ReadOnly Property LunarDay() As Integer
        Get
            LunarDay = mvarLunarDay
        End Get
    End Property
    ''' <summary>
    ''' 获取农历月
    ''' </summary>
    Public ReadOnly Property LunarMonth() As Integer
        Get
            LunarMonth = mvarLunarMonth
        End Get
    End Property
    ''' <summary>
    ''' 获取农历年
    ''' </summary>
    Public ReadOnly Property LunarYear() As Integer
        Get
            LunarYear = mvarLunarYear
        End Get
    End Property
    ''' <summary>
    ''' 获取公历周
    ''' </summary>
    Public ReadOnly Property SolarWeekDay() As Integer
        Get
            ' Weekday defaults to Sunday as 1 through Saturday as 7.
            SolarWeekDay = Weekday(mvarDate)
        End Get

    End Property
    ''' <summary>
    ''' 获取公历日
    ''' </summary>
    Public ReadOnly Property SolarDay() As Integer
        Get
            SolarDay = mvarSolarDay
        End Get
    End Property

    ''' <summary>
    ''' 获取公历月
    ''' </summary>
    Public ReadOnly Property SolarMonth() As Integer
        Get
            SolarMonth = mvarSolarMonth
        End Get
    End Property

    ''' <summary>
    ''' 获取公历年
    ''' </summary>
    Public ReadOnly Property SolarYear() As Integer
        Get
            SolarYear = mvarSolarYear
        End Get
    End Property

    ''' <summary>
    ''' 是否今天
    ''' </summary>
    Public Function IsToday(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer) As Boolean
        ' Compares only year, month and day with the system date, so the time of day is ignored.
        If Year(Today) = y And Month(Today) = m And _
            DateAndTime.Day(Today) = d Then
            IsToday = True
        Else
            IsToday = False
        End If
    End Function


    ''' <summary>
    ''' 中国历史年号转换
    ''' </summary>
    Public Function CNEra(ByVal y As Integer) As String
        ' Picks an era by year range and counts years from its first year. For example, 1900 gives
        ' 1900 - 1874 + 1 = 27, producing 清朝光绪二十七年, and 2024 gives 75, producing 中华人民共和国成立七十五周年.
        If y < 1874 Then
            CNEra = "未知"
        ElseIf y <= 1908 Then
            CNEra = "清朝光绪"
            If y = 1874 Then
                CNEra = CNEra & "元年"
            Else
                ' The Integer is turned into its decimal text for CNNumber's String parameter.
                CNEra = CNEra & CNNumber(y - 1874 + 1) & "年"
            End If
        ElseIf y <= 1911 Then
            CNEra = "清朝宣统"
            If y = 1909 Then
                CNEra = CNEra & "元年"
            Else
                CNEra = CNEra & CNNumber(y - 1909 + 1) & "年"
            End If
        ElseIf y < 1949 Then
            CNEra = "中华民国"
            If y = 1912 Then
                CNEra = CNEra & "元年"
            Else
                CNEra = CNEra & CNNumber(y - 1912 + 1) & "年"
            End If
        Else
            CNEra = "中华人民共和国成立"
            If y = 1949 Then
                CNEra = CNEra & "了"
            Else
                ' For 2000 the whole string is replaced rather than an anniversary count being
                ' added.
                Select Case y
                    Case 2000
                        CNEra = "千禧年"
                    Case Else
                        CNEra = CNEra & CNNumber(y - 1949) & "周年"
                End Select

            End If
        End If

    End Function

    ''' <summary>
    ''' 获取干支
    ''' </summary>
    Public Function LunarGanZhi(ByVal num As Integer) As String
        ' 1864 is position 0 of the 60-year cycle; gz Mod 10 picks the stem and gz Mod 12 the
        ' branch. For 2024, 160 Mod 60 = 40, then 40 Mod 10 = 0 gives 甲 and 40 Mod 12 = 4 gives 辰.
        ' Years below 1864 give a negative remainder, because VB Mod keeps the dividend's sign,
        ' and that index lies outside the arrays.
        Dim gz As Integer
        gz = (num - 1864) Mod 60
        LunarGanZhi = mvarLunarGan(gz Mod 10) & mvarLunarZhi(gz Mod 12)
    End Function

    ''' <summary>
    ''' 获取生日属相
    ''' </summary>
    Public Function YearAttribute(ByVal y As Integer) As String
        ' 1900 maps to 鼠; for 2024, 124 Mod 12 = 4 gives 龙. Years before 1900 produce a negative
        ' index.
        YearAttribute = mvarLunarAnimals((y - 1900) Mod 12)
    End Function

    ''' <summary>
    ''' 大小写数字转换
    ''' </summary>
    Public Function CNNumber(ByVal Dxs As String) As String

        ' Walks the digits from the right, with i - 1 as the place value, gives each digit its
        ' unit, and prefixes the piece onto strB. A zero in the 万 or 亿 place still emits the unit,
        ' so the group marker stays in the text.
        Dim strB_temp As String, strB As String
        Dim strN_Size As String, strN_Size_f As String
        Dim iLen As Integer, i As Integer, howMuch As Integer

        ' Blank or all-space input returns an empty string.
        If (Trim(Dxs) = "") Then
            CNNumber = ""
            Exit Function
        End If

        howMuch = 0
        strB = ""
        iLen = Len(Trim(Dxs))
        For i = 1 To iLen
            ' Right followed by Left picks the i-th character from the right; for "105", i = 1
            ' gives 五, i = 2 gives 零 and i = 3 gives 一百.
            strB_temp = Right(Trim(Dxs), i)
            strB_temp = Left(strB_temp, 1)
            strN_Size = Converts(strB_temp)
            Select Case (i - 1)
                ' A zero in the ones place adds nothing, so "100" gives 一百 and "10" gives 一十.
                Case 0 '个
                    If (strN_Size = "零") Then
                        strN_Size = ""
                    Else
                        strN_Size = strN_Size & ""
                    End If
                Case 1 '十
                    If (strN_Size = "零") Then
                        strN_Size = "零"
                    Else
                        strN_Size = strN_Size & "十"
                    End If
                Case 2 '百 
                    If (strN_Size = "零") Then
                        strN_Size = "零"
                    Else
                        strN_Size = strN_Size & "百"
                    End If
                Case 3 '千
                    If (strN_Size = "零") Then
                        strN_Size = "零"
                    Else
                        strN_Size = strN_Size & "千"
                    End If
                Case 4 '万
                    If (strN_Size = "零") Then
                        strN_Size = "万"
                    Else
                        strN_Size = strN_Size & "万"
                    End If
                Case 5 '十万
                    If (strN_Size = "零") Then
                        strN_Size = "零"
                    Else
                        strN_Size = strN_Size & "十"
                    End If
                Case 6 '百万
                    If (strN_Size = "零") Then
                        strN_Size = "零"
                    Else
                        strN_Size = strN_Size & "百"
                    End If
                Case 7 '千万
                    If (strN_Size = "零") Then
                        strN_Size = "零"
                    Else
                        strN_Size = strN_Size & "千"
                    End If
                ' No case exists past the 亿 place, so digits further left get no unit.
                Case 8 '亿
                    If (strN_Size = "零") Then
                        strN_Size = "亿"
                    Else
                        strN_Size = strN_Size & "亿"
                    End If
            End Select
            strN_Size_f = Left(Trim(strB), 1)
            ' A zero is prefixed only when the text so far is not empty and does not already start
            ' with 零, 万 or 亿. This collapses runs of zeros into one 零 and leaves none at the end.
            If (strN_Size = "零") Then
                Select Case strN_Size_f
                    Case "零", ""
                        strB = strB
                    Case "万"
                        strB = strB
                    Case "亿"
                        strB = strB
                    Case Else
                        ' For example with "105", strB is 五 when the tens-place zero arrives, so
                        ' it becomes 零五 and then 一百零五; with "100", strB is still empty, so the
                        ' zero is dropped.
                        strB = strN_Size & strB
                End Select
            Else
                strB = strN_Size & strB
            End If
        Next i

        CNNumber = strB

    End Function

    ''' <summary>
    ''' Val reads the numeric value of the single character, so each digit maps to its Chinese
    ''' numeral; callers that pass Integers have them turned into text first.
    ''' </summary>
    Private Function Converts(ByVal NumStr As String) As String

        Select Case Val(NumStr)

            Case 0
                Converts = "零"
                Exit Function

            Case 1
                Converts = "一"
                Exit Function

            Case 2
                Converts = "二"
                Exit Function

            Case 3
                Converts = "三"
                Exit Function

            Case 4
                Converts = "四"
                Exit Function

            Case 5
                Converts = "五"
                Exit Function

            Case 6
                Converts = "六"
                Exit Function

            Case 7
                Converts = "七"
                Exit Function

            Case 8
                Converts = "八"
                Exit Function

            Case 9
                Converts = "九"
                Exit Function

            Case Else
                Converts = ""
                Exit Function

        End Select

    End Function 'Converts 

    ''' <summary>
    ''' The tens digit picks the prefix and the ones digit the numeral, so 1 gives 初一, 15 gives 十五
    ''' and 21 gives 廿一. 10, 20 and 30 are handled separately because the general path would end in
    ''' nStr1(0). Values of 50 or more would index past nStr2.
    ''' </summary>
    Public Function CNDayStr(ByVal d As Integer) As String
        Select Case d
            Case 0
                CNDayStr = ""

            Case 10
                CNDayStr = "初十"
            Case 20
                CNDayStr = "二十"
            Case 30
                CNDayStr = "三十"
            Case Else

                CNDayStr = nStr2(d \ 10)
                CNDayStr = CNDayStr & (nStr1(d Mod 10))
        End Select


    End Function

    ''' <summary>
    ''' 获取农历月
    ''' </summary>
    Public Function CNMonthStr(ByVal d As Integer) As String
        ' 11 gives 十一 and 12 gives 十二; 0 gives 零.
        If d < 10 Then
            CNMonthStr = Converts(d Mod 10)
        ElseIf d = 10 Then
            CNMonthStr = "十"
        Else
            CNMonthStr = "十" & Converts(d Mod 10)
        End If
    End Function

    ''' <summary>
    ''' 获取农历年
    ''' </summary>
    Public Function CNYearStr(ByVal d As Integer) As String
        ' Converts digit by digit with no place units, so 2024 gives 二零二四.
        Dim i As Integer, iLen As Integer
        CNYearStr = ""
        iLen = Len(d.ToString)
        For i = 1 To iLen
            CNYearStr = CNYearStr & Converts(Mid(d.ToString, i, 1))
        Next i

    End Function

    ''' <summary>
    ''' 获取周
    ''' </summary>
    Public Function CNWeekDayStr() As String
        Dim iWeekDay() As Object
        ' Index 0 is padding, so Weekday's 1-based result indexes directly; Sunday, which is 1,
        ' gives 星期日.
        iWeekDay = {"一", "日", "一", "二", "三", "四", "五", "六"}
        CNWeekDayStr = "星期" & iWeekDay(Weekday(mvarDate))
    End Function


    ''' <summary>
    ''' Places the month and day in 2000 and matches fixed date ranges. 2000 is a leap year, so 2/29
    ''' parses and falls in 双鱼. 摩蝎 takes two cases because its range wraps past the year end; for
    ''' example 3/21 gives 白羊.
    ''' </summary>
    Public Function Constellation(ByVal m As Integer, ByVal d As Integer) As String
        Dim s As String
        Dim edate As DateTime
        Dim current_y As Integer = 2000

        s = m & "/" & d & "/" & current_y
        edate = CDate(s)
        ' CDate yields midnight, so each To range includes its whole end day.
        Select Case edate
            Case #3/21/2000# To #4/19/2000# : Constellation = "白羊"
            Case #4/20/2000# To #5/20/2000# : Constellation = "金牛"
            Case #5/21/2000# To #6/21/2000# : Constellation = "双子"
            Case #6/22/2000# To #7/22/2000# : Constellation = "巨蟹"
            Case #7/23/2000# To #8/22/2000# : Constellation = "狮子"
            Case #8/23/2000# To #9/22/2000# : Constellation = "处女"
            Case #9/23/2000# To #10/23/2000# : Constellation = "天秤"
            Case #10/24/2000# To #11/21/2000# : Constellation = "天蝎"
            Case #11/22/2000# To #12/21/2000# : Constellation = "射手"
            Case #12/22/2000# To #12/31/2000# : Constellation = "摩蝎"
            Case #1/1/2000# To #1/19/2000# : Constellation = "摩蝎"
            Case #1/20/2000# To #2/18/2000# : Constellation = "水瓶"
            Case #2/19/2000# To #3/20/2000# : Constellation = "双鱼"
            Case Else : Constellation = ""
        End Select

    End Function 'Constellation 

    Private Function lYearDays(ByVal y As Integer) As Integer

        ' Valid for y from 1900 to 2049, the filled part of LunarYearDays.
        lYearDays = LunarYearDays(y - 1900)

    End Function '==== 传回农历 y年的总天数
    Private Function lMonthDays(ByVal y As Integer, ByVal m As Integer) As Integer

        ' &H10000 >> m is bit 16 - m, so month 1 tests bit 15 (&H8000) and month 12 tests bit 4
        ' (&H10); a set bit means 30 days.
        If ((LunarInfo(y - 1900) And &H1000FFFF And (&H10000 >> m)) <> 0) Then
            lMonthDays = 30
        Else
            lMonthDays = 29
        End If
    End Function

    Private Function leapDays(ByVal y As Integer) As Integer

        If (leapMonth(y) <> 0) Then
            ' Bit 16 sizes the leap month and is read only when the low four bits name one.
            If ((LunarInfo(y - 1900) And &H10000) <> 0) Then
                leapDays = 30
            Else
                leapDays = 29
            End If
        Else
            leapDays = 0
        End If

    End Function '==== 传回农历 y年闰月的天数
    Private Function leapMonth(ByVal y As Integer) As Integer


        ' The low four bits give 0 when the year has no leap month, otherwise the number of the
        ' month that is doubled.
        leapMonth = LunarInfo(y - 1900) And &HF

    End Function '====== 传回农历y年闰哪个月 1-12 , 没闰传回 0
    Private Function SolarDays(ByVal y As Integer, ByVal m As Integer) As Integer


        ' Every year divisible by 4 gets a 29-day February here; m must be 1 to 12 for the table
        ' index.
        If ((y Mod 4) = 0) Then
            If m = 2 Then
                SolarDays = 29
            Else
                SolarDays = SolarMonthObject(m - 1)
            End If
        Else
            If m = 2 Then
                SolarDays = 28
            Else
                SolarDays = SolarMonthObject(m - 1)
            End If
        End If

    End Function '====== 传回国历 y年m月的天数
    Public Sub LunarInitDate(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer, Optional ByVal LeapFlag As Boolean = False)


        ' s is a 1-based day count from lunar 1900 month 1 day 1; for that date no years or months
        ' are added, so s = 1 and the result is 1/31/1900.
        Dim s As Integer = 0
        Dim i As Integer, iM As Integer, tmp As Integer

        mvarLunarYear = y
        mvarLunarMonth = m
        mvarLunarDay = d


        ' Adds whole lunar years before y, from the table.
        For i = 1900 To y - 1
            tmp = LunarYearDays(i - 1900)
            s = s + tmp
        Next i

        iM = leapMonth(y)


        ' LeapFlag only matters when m is that year's leap month.
        If (m <> iM) Then
            mvarIsLeap = False
        Else
            mvarIsLeap = LeapFlag
        End If

        ' Before the leap month, or in a year without one, only the regular months before m count.
        If (m < iM Or iM = 0) Then
            For i = 1 To m - 1
                tmp = lMonthDays(y, i)
                s = s + tmp
            Next i
        Else
            If Not (mvarIsLeap) Then
                For i = 1 To m - 1
                    tmp = lMonthDays(y, i)
                    s = s + tmp
                Next i
                ' Past the leap month its length is added too; when m equals iM and the month is
                ' not the leap copy, the regular month comes first, so nothing is added.
                If (m > iM) Then
                    tmp = leapDays(y)
                    s = s + tmp
                End If
            Else
                ' For the leap copy of month m, the regular month m comes before it, so months 1
                ' through m are all counted.
                For i = 1 To m
                    tmp = lMonthDays(y, i)
                    s = s + tmp
                Next i
            End If
        End If

        s = s + d
        ' The base is the day before lunar 1900-1-1, because s counts from 1.
        mvarDate = DateAdd("d", s, #1/30/1900#)

        ' The solar fields are split out of mvarDate so they always agree with it.
        mvarSolarYear = Year(mvarDate)
        mvarSolarMonth = Month(mvarDate)
        mvarSolarDay = DateAndTime.Day(mvarDate)

    End Sub

End Class
