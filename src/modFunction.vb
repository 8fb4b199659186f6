''' <summary>
''' Helpers shared by the forms: error display, new keys, the start page's date line and the
''' helpers that the configured screens call.
''' </summary>
Module modFunction

    ''' <summary>
    ''' Shows an exception to the user with the place where it was caught.
    ''' </summary>
    Public Sub ShowStandardError(ByVal ex As Exception, ByVal where As String)
        MsgBox(ex.Message & vbCrLf & where, MsgBoxStyle.Information, "系统提示")
    End Sub

    ''' <summary>
    ''' A new key for a row or a file name.
    ''' </summary>
    Public Function GetNewGUID() As String
        Return Guid.NewGuid().ToString()
    End Function

    ''' <summary>
    ''' The start page's date line: the solar date with its weekday, then the lunar date with its
    ''' era, animal and festivals, for example "2026年12月15日 星期二 农历丙午(马)年十月廿七".
    ''' </summary>
    Public Function getTodayInfo(ByVal s As String) As String
        Dim d As Date = CDate(s)
        Dim cal As New UCnCalendar
        cal.SolarInitDate(d.Year, d.Month, d.Day)
        Dim info As String = d.ToString("yyyy年M月d日") & " " & cal.CNWeekDayStr() & " 农历" & _
            cal.LunarGanZhi(cal.LunarYear) & "(" & cal.YearAttribute(cal.LunarYear) & ")年" & _
            IIf(cal.IsLeap, "闰", "") & cal.CNMonthStr(cal.LunarMonth) & "月" & cal.CNDayStr(cal.LunarDay)
        For Each h As String In New String() {cal.SolarHoliday, cal.LunarHoliday, cal.WeekHoliday, cal.LunarTerm}
            If h <> "" Then info &= " " & h
        Next
        Return info
    End Function

    Public Function getGdimValue(ByRef sql As String, Optional ByVal billId As String = "", Optional ByVal x As String = "") As String
        Throw New NotImplementedException()
    End Function

    Public Function getSigleFiledLang(ByVal field As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function getTdmFiledLang(ByVal field As String, ByVal table As String) As String
        Throw New NotImplementedException()
    End Function

    Public Sub getComboValue(ByVal sysParams As String(), ByVal combo As PowerComboBox, ByVal ws As DBBase.localhost.WebService, ByVal nameField As String, ByVal valueField As String, ByVal table As String, ByVal where As String, ByVal extra As String, ByVal flag As Boolean)
        Throw New NotImplementedException()
    End Sub

    Public Sub getTreeView(ByVal parentId As String, ByVal parentNode As TreeNode, ByVal parentField As String, ByVal nameField As String, ByVal valueField As String, ByVal ds As DataSet, ByVal tv As TreeView, Optional ByVal a As String = "", Optional ByVal b As String = "", Optional ByVal c As String = "")
        Throw New NotImplementedException()
    End Sub

    Public Function getQyZm(ByVal s As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function ReplaceSQLCharSpace(ByVal s As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function getRoleobjects(ByVal catalog As String, ByVal field As String) As String
        Throw New NotImplementedException()
    End Function

    Public Function getRolesData(ByVal ds As DataSet) As String
        Throw New NotImplementedException()
    End Function

    ''' <summary>
    ''' The text between the first startMark and the next endMark, e.g. "X" for ("a $X$ b", "$",
    ''' "$", False); with flag True the marks are kept ("$X$"). "" when a mark is missing.
    ''' </summary>
    Public Function getMidStringTrue(ByVal s As String, ByVal startMark As String, ByVal endMark As String, ByVal flag As Boolean) As String
        Dim iStart As Integer = s.IndexOf(startMark)
        If iStart = -1 Then Return ""
        Dim iEnd As Integer = s.IndexOf(endMark, iStart + startMark.Length)
        If iEnd = -1 Then Return ""
        If flag Then Return s.Substring(iStart, iEnd + endMark.Length - iStart)
        Return s.Substring(iStart + startMark.Length, iEnd - iStart - startMark.Length)
    End Function

    Public Function PrintTreeDataGridView(ByVal grid As DataGridView) As String
        Throw New NotImplementedException()
    End Function

    Public Function PrintDataGridView(ByVal grid As DataGridView) As String
        Throw New NotImplementedException()
    End Function

    Public Sub DataGridViewSelectCellsSum(ByVal grid As DataGridView, ByVal tip As ToolTip)
        Throw New NotImplementedException()
    End Sub

End Module
