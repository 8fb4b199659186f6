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

    Public Function getMidStringTrue(ByVal s As String, ByVal startMark As String, ByVal endMark As String, ByVal flag As Boolean) As String
        Throw New NotImplementedException()
    End Function

    Public Function PrintTreeDataGridView(ByVal grid As DataGridView) As String
        ' The export text: the visible columns' headers, then one line a row, cells separated by
        ' tabs. A TreeGridView gives every node, expanded or not, in tree order, its first cell
        ' indented two spaces a level.
        Dim sb As New System.Text.StringBuilder
        Dim cols As New Generic.List(Of DataGridViewColumn)
        Dim line As New Generic.List(Of String)
        For Each col As DataGridViewColumn In grid.Columns
            If col.Visible Then
                cols.Add(col)
                line.Add(col.HeaderText.Replace(vbCrLf, " ").Replace(vbTab, " "))
            End If
        Next
        sb.AppendLine(String.Join(vbTab, line.ToArray))
        Dim rows As New Generic.List(Of Generic.KeyValuePair(Of Integer, DataGridViewRow))
        Dim tree As AdvancedDataGridView.TreeGridView = TryCast(grid, AdvancedDataGridView.TreeGridView)
        If tree IsNot Nothing Then
            Dim stack As New Generic.Stack(Of Generic.KeyValuePair(Of Integer, AdvancedDataGridView.TreeGridNode))
            For i As Integer = tree.Nodes.Count - 1 To 0 Step -1
                stack.Push(New Generic.KeyValuePair(Of Integer, AdvancedDataGridView.TreeGridNode)(0, tree.Nodes(i)))
            Next
            While stack.Count > 0
                Dim item As Generic.KeyValuePair(Of Integer, AdvancedDataGridView.TreeGridNode) = stack.Pop()
                rows.Add(New Generic.KeyValuePair(Of Integer, DataGridViewRow)(item.Key, item.Value))
                For i As Integer = item.Value.Nodes.Count - 1 To 0 Step -1
                    stack.Push(New Generic.KeyValuePair(Of Integer, AdvancedDataGridView.TreeGridNode)(item.Key + 1, item.Value.Nodes(i)))
                Next
            End While
        Else
            For Each r As DataGridViewRow In grid.Rows
                If Not r.IsNewRow Then rows.Add(New Generic.KeyValuePair(Of Integer, DataGridViewRow)(0, r))
            Next
        End If
        For Each item As Generic.KeyValuePair(Of Integer, DataGridViewRow) In rows
            line.Clear()
            For Each col As DataGridViewColumn In cols
                Dim v As Object = item.Value.Cells(col.Index).Value
                Dim s As String = ""
                If v IsNot Nothing Then s = v.ToString.Replace(vbCr, " ").Replace(vbLf, " ").Replace(vbTab, " ")
                If line.Count = 0 Then s = New String(" "c, item.Key * 2) & s
                line.Add(s)
            Next
            sb.AppendLine(String.Join(vbTab, line.ToArray))
        Next
        Return sb.ToString
    End Function

    Public Function PrintDataGridView(ByVal grid As DataGridView) As String
        Throw New NotImplementedException()
    End Function

    Public Sub DataGridViewSelectCellsSum(ByVal grid As DataGridView, ByVal tip As ToolTip)
        ' With two or more cells selected, the tip beside the pointer (and over the grid until the
        ' next selection) gives their count and the sum of those that hold numbers.
        If grid.SelectedCells.Count < 2 Then
            tip.SetToolTip(grid, "")
            Exit Sub
        End If
        Dim sum As Decimal = 0
        For Each c As DataGridViewCell In grid.SelectedCells
            If c.Value IsNot Nothing AndAlso IsNumeric(c.Value.ToString) Then sum += CDec(c.Value.ToString)
        Next
        Dim text As String = "选中 " & grid.SelectedCells.Count.ToString & " 个单元格，合计：" & sum.ToString
        tip.SetToolTip(grid, text)
        Dim p As Point = grid.PointToClient(Control.MousePosition)
        tip.Show(text, grid, p.X + 12, p.Y + 12, 5000)
    End Sub

End Module
