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

    Public Function getGdimValue(ByRef sql As String, Optional ByVal billId As String = "", Optional ByVal delValue As String = "") As String
        ' The $G_ variables of the configured SQL (DataConfig offers them): the site, the accounting
        ' system, the user, the year, and the bill and delete keys given by the caller, whose quotes
        ' are doubled because they stand inside quoted literals.
        sql = If(sql, "").Replace("$G_SITE", sysParams(0)).Replace("$G_HS", sysParams(5)).Replace("$G_USER", sysParams(1)) _
            .Replace("$G_BILL_ID", If(billId, "").Replace("'", "''")).Replace("$G_DEL_VALUE", If(delValue, "").Replace("'", "''")) _
            .Replace("$G_YEAR", Now.Year.ToString)
        Return sql
    End Function

    Public Function getSigleFiledLang(ByVal field As String) As String
        ' The field's caption in the language table, "" when it has none.
        Dim ds As DataSet = AppDB.getDataSet(sysParams, "SELECT UIL_DESC FROM TUI_LANG_CS WHERE UIL_LANG='" & Replace(sysParams(4), "'", "''") & "' and UIL_SID='" & Replace(field, "'", "''") & "'", G_WS)
        If ds.Tables(0).Rows.Count > 0 Then Return ds.Tables(0).Rows(0)("UIL_DESC").ToString
        Return ""
    End Function

    Public Function getTdmFiledLang(ByVal field As String, ByVal table As String) As String
        ' The caption of a table's field in the language table (GB), shown beside a picked column:
        ' the field's row for that table (UIL_UIID) first, else any row of the field; "" if none.
        If G_Main.UI_LANG_CS Is Nothing Then
            G_Main.UI_LANG_CS = AppDB.getDataSet(sysParams, "SELECT UIL_SID,UIL_DESC,UIL_UIID FROM  TUI_LANG_CS WHERE (UIL_LANG = 'GB') ORDER BY UIL_UIID DESC", Nothing)
        End If
        Dim byField As String = "UIL_SID='" & Replace(field, "'", "''") & "'"
        Dim rows() As DataRow = G_Main.UI_LANG_CS.Tables(0).Select(byField & " and UIL_UIID='" & Replace(table, "'", "''") & "'")
        If rows.Length = 0 Then rows = G_Main.UI_LANG_CS.Tables(0).Select(byField)
        If rows.Length = 0 Then Return ""
        Return rows(0)("UIL_DESC").ToString()
    End Function

    Public Sub getComboValue(ByVal sysParams As String(), ByVal combo As PowerComboBox, ByVal ws As DBBase.localhost.WebService, ByVal nameField As String, ByVal valueField As String, ByVal table As String, ByVal where As String, ByVal extra As String, ByVal flag As Boolean)
        ' Fills the list with "value,name" lines from table (where is a " and ..." condition);
        ' extra, when given, becomes the text; flag True keeps the lines already in the list.
        Dim strSql As String = "select " & valueField & "," & nameField & " from " & table & " where 1=1 " & where
        getGdimValue(strSql)
        Dim ds As DataSet = AppDB.getDataSet(sysParams, strSql, ws)
        If Not flag Then combo.Items.Clear()
        For Each dr As DataRow In ds.Tables(0).Rows
            combo.Items.Add(dr(0).ToString & combo.ItemSeparator1 & dr(1).ToString)
        Next
        If extra <> "" Then combo.Text = extra
    End Sub

    Public Sub getTreeView(ByVal parentId As String, ByVal parentNode As TreeNode, ByVal parentField As String, ByVal nameField As String, ByVal valueField As String, ByVal ds As DataSet, ByVal tv As TreeView, Optional ByVal tag As String = "", Optional ByVal orderField As String = "", Optional ByVal desc As String = "")
        ' Adds the rows of ds.Tables(0) whose parentField is parentId under parentNode (the tree's
        ' root when Nothing), then their children; roots have '' as parent. A node shows nameField
        ' and its Tag is tag & valueField; orderField and desc sort each level (column, "desc").
        Dim nodes As TreeNodeCollection = If(parentNode Is Nothing, tv.Nodes, parentNode.Nodes)
        For Each dr As DataRow In ds.Tables(0).Select(parentField & " = '" & Replace(parentId, "'", "''") & "'", (orderField & " " & desc).Trim)
            Dim tn As TreeNode = nodes.Add(dr(valueField).ToString, dr(nameField).ToString, 1, 0)
            tn.Tag = tag & dr(valueField).ToString
            getTreeView(dr(valueField).ToString, tn, parentField, nameField, valueField, ds, tv, tag, orderField, desc)
        Next
    End Sub

    ''' <summary>
    ''' The column letters of a cell address: "B20" gives "B", "AB7" gives "AB".
    ''' </summary>
    Public Function getQyZm(ByVal s As String) As String
        Dim sZm As String = ""
        For Each c As Char In s.Trim
            If Char.IsLetter(c) Then sZm &= c
        Next
        Return sZm
    End Function

    ''' <summary>
    ''' A cell's caption made fit to be a column name: spaces and every character other than a
    ''' letter, a digit or "_" are dropped, so "金额 (元)" gives "金额元".
    ''' </summary>
    Public Function ReplaceSQLCharSpace(ByVal s As String) As String
        Dim sName As String = ""
        For Each c As Char In s
            If Char.IsLetterOrDigit(c) OrElse c = "_"c Then sName &= c
        Next
        Return sName
    End Function

    Public Function getRoleobjects(ByVal catalog As String, ByVal field As String) As String
        ' Keeps the rows whose field is an object of the catalog granted (TROLE_OBJ) to one of the
        ' user's roles; a user without roles keeps none.
        Dim roles As String = G_Main.RolesID
        If roles = "" Then roles = "''"
        Return " and " & field & " in (select ROLEO_OBJECT from TROLE_OBJ where ROLEO_OBJECT_CATALOG='" & Replace(catalog, "'", "''") & "' and ROLEO_ROLE in (" & roles & "))"
    End Function

    Public Function getRolesData(ByVal ds As DataSet) As String
        ' The role filter of a screen's TB_SQL row: with BS_ROlE_ACTIVE 'Y', each of BS_ROlE_DEPT,
        ' _PROJ, _HSS and _TEMPLATE that names a column limits it to the objects of that catalog
        ' (DEPT, PROJ, HSS, TEMPLATE, as frmTreeviewCheck saves them) granted to the user's roles.
        getRolesData = ""
        If ds.Tables(0).Rows.Count = 0 Then Exit Function
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        If dr("BS_ROlE_ACTIVE").ToString.ToUpper <> "Y" Then Exit Function
        For Each catalog As String In New String() {"DEPT", "PROJ", "HSS", "TEMPLATE"}
            Dim field As String = dr("BS_ROlE_" & catalog).ToString.Trim
            If field <> "" Then getRolesData &= getRoleobjects(catalog, field)
        Next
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
        ' The grid as text: the visible columns' captions, then one line per visible row, the
        ' values separated by tabs.
        Dim cols As New System.Collections.Generic.List(Of DataGridViewColumn)
        For Each col As DataGridViewColumn In grid.Columns
            If col.Visible Then cols.Add(col)
        Next
        cols.Sort(Function(p, q) p.DisplayIndex.CompareTo(q.DisplayIndex))
        Dim sb As New System.Text.StringBuilder
        Dim cells As New System.Collections.Generic.List(Of String)
        For Each col As DataGridViewColumn In cols
            cells.Add(col.HeaderText)
        Next
        sb.AppendLine(String.Join(vbTab, cells.ToArray))
        For Each row As DataGridViewRow In grid.Rows
            If row.Visible AndAlso Not row.IsNewRow Then
                cells.Clear()
                For Each col As DataGridViewColumn In cols
                    Dim v As Object = row.Cells(col.Index).FormattedValue
                    cells.Add(If(v Is Nothing, "", v.ToString).Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " "))
                Next
                sb.AppendLine(String.Join(vbTab, cells.ToArray))
            End If
        Next
        Return sb.ToString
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
