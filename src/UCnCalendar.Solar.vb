Partial Public Class UCnCalendar

    ''' <summary>
    ''' 公历转农历: loads a solar date and works out its lunar year, month, day and leap flag, the
    ''' counterpart of LunarInitDate. Lunar 1/1/1900 is 31 January 1900.
    ''' </summary>
    Public Sub SolarInitDate(ByVal y As Integer, ByVal m As Integer, ByVal d As Integer)
        Dim i As Integer, iLeap As Integer, tmp As Integer, offset As Integer

        mvarDate = New DateTime(y, m, d)
        mvarSolarYear = y
        mvarSolarMonth = m
        mvarSolarDay = d

        ' Days counted as LunarInitDate counts them: lunar 1/1/1900 gives 1.
        offset = CInt(DateDiff("d", #1/30/1900#, mvarDate))
        i = 1900
        Do While i < 2049 And offset > lYearDays(i)
            offset = offset - lYearDays(i)
            i = i + 1
        Loop
        mvarLunarYear = i

        ' The leap month follows the regular month of the same number.
        iLeap = leapMonth(i)
        mvarIsLeap = False
        i = 1
        Do
            If mvarIsLeap Then
                tmp = leapDays(mvarLunarYear)
            Else
                tmp = lMonthDays(mvarLunarYear, i)
            End If
            If offset <= tmp Then Exit Do
            offset = offset - tmp
            If Not mvarIsLeap And i = iLeap Then
                mvarIsLeap = True
            Else
                mvarIsLeap = False
                i = i + 1
            End If
        Loop
        mvarLunarMonth = i
        mvarLunarDay = offset
    End Sub

End Class
