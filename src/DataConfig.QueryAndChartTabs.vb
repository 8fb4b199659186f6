' Backs the query-condition grid (DVQuery), the chart-definition grid (DVChart) and the field grid
' (DVNew) of the DataConfig control. Cells are edited by placing a shared combo box over the
' double-clicked cell, and its SelectedIndexChanged handler writes the chosen text back to the
' current cell. A Tag of "" during setup keeps that handler from firing while the box is filled,
' and clearing the grid's child controls on click or cell entry removes the box again. Chart rows
' are loaded from TB_CHART by mUIID and saved by deleting that screen's rows and inserting the
' whole grid; most handlers swallow exceptions.
Imports DBBase

Partial Public Class DataConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' These drop-down lists are not grid columns: each is added to a grid's Controls on
    ''' double-click, sized to one cell's rectangle, and removed again by Controls.Clear.
    ''' </summary>
    Friend WithEvents ComboBoxTable As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ComboBoxAssData As System.Windows.Forms.ComboBox
    Friend WithEvents CBFiled As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxData As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxCompare As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxControl As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Field grid built by ini_DVNew; its columns are created in code rather than in the designer.
    ''' </summary>
    Friend WithEvents DVNew As System.Windows.Forms.DataGridView
    Friend WithEvents Button27 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button26 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComboBoxDataType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxChartType As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Chart-definition grid; columns come from ini_DVChart, rows from DVChart_BindData and
    ''' Button25, and Button26 saves it.
    ''' </summary>
    Friend WithEvents DVChart As System.Windows.Forms.DataGridView

#Region "语言转化"
    ''' <summary>
    ''' Looks up the display text for field sFiled in the cached language table, strips its spaces,
    ''' and stores it in TB_QUERY or TB_NEW for (sUIID, sFiled). Returns "" when no entry matches,
    ''' and in that case nothing is written.
    ''' </summary>
    Private Function get_Lang(ByVal sFiled As String, ByVal sUIID As String, ByVal sTable As String) As String
        Dim Lang As String = ""
        ' The language table is loaded once and then kept in G_Main.UI_LANG_CS, so later calls
        ' only filter the cached rows.
        If G_Main.UI_LANG_CS Is Nothing Then
            G_Main.UI_LANG_CS = AppDB.getDataSet(sysParams, "SELECT UIL_SID,UIL_DESC,UIL_UIID FROM  TUI_LANG_CS WHERE (UIL_LANG = 'GB') ORDER BY UIL_UIID DESC", Nothing)
        End If
        Try
            Dim dr As DataRow
            ' If no row matches, Select returns an empty array and indexing (0) throws; the empty
            ' Catch leaves Lang as "", which skips the update below.
            dr = G_Main.UI_LANG_CS.Tables(0).Select("UIL_SID='" & sFiled & "'")(0)
            Lang = dr("UIL_DESC").ToString()
        Catch ex As Exception

        End Try
        If Lang <> "" Then
            Dim sSQL As String
            If Lang.IndexOf(" ") > -1 Then
                Lang = delStringBlank(Lang)
            End If
            ' Only these two table names trigger a write; any other sTable still returns the
            ' looked-up text without touching the database.
            Select Case sTable
                Case "TB_QUERY"
                    ' Single quotes are doubled in every value so each one stays a single SQL
                    ' string literal.
                    sSQL = "update TB_QUERY set BQ_LANG_GB='" & Replace(Lang, "'", "''") & "' where BQ_UIID='" & _
                   Replace(sUIID, "'", "''") & "' and BQ_NAME='" & Replace(sFiled, "'", "''") & "'"
                    AppDB.getDataSet(sysParams, sSQL, Nothing)
                Case "TB_NEW"
                    sSQL = "update TB_NEW set BN_LANG_GB='" & Replace(Lang, "'", "''") & "' where BN_UIID='" & _
                    Replace(sUIID, "'", "''") & "' and BN_FIELD='" & Replace(sFiled, "'", "''") & "'"
                    AppDB.getDataSet(sysParams, sSQL, Nothing)
            End Select
        End If
        Return Lang
    End Function

    ''' <summary>
    ''' Removes every space character, one character at a time with the 1-based Mid. Other
    ''' whitespace such as tabs is kept. For example, "Unit Price" becomes "UnitPrice". Empty or
    ''' all-space input returns "".
    ''' </summary>
    Private Function delStringBlank(ByVal strContent As String) As String
        Dim delStr As String = ""
        If strContent.Trim() <> "" Then
            For i As Integer = 1 To strContent.Length
                If Mid(strContent, i, 1) <> " " Then
                    delStr = delStr & Mid(strContent, i, 1)
                End If
            Next
        End If
        Return delStr
    End Function

#End Region

#Region "按钮事件"
    ''' <summary>
    ''' Adds a query row with default type "Text", compare "=" and control "TextBox". The sort
    ''' column is set to RowCount - 1, which is evaluated before the add: with two rows plus the
    ''' last row, RowCount is 3 and the new row gets "2".
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            DVQuery.Rows.Add("", "", "Text", "=", "TextBox", "", "", (DVQuery.RowCount - 1).ToString(), "")
            ' Moves the current cell to the field-name column of the last row. Errors here, and in
            ' the other grid handlers, are dropped by the empty Catch.
            DVQuery.CurrentCell = DVQuery.Rows(DVQuery.Rows.Count - 1).Cells(1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Try
            ' When there is no current cell, CurrentCell is Nothing and the resulting exception is
            ' caught, so the button does nothing.
            If DVQuery.CurrentCell.RowIndex >= 0 Then
                DVQuery.Rows.RemoveAt(DVQuery.CurrentCell.RowIndex)
                DVQuery.CurrentCell = DVQuery.Rows(DVQuery.Rows.Count - 1).Cells(1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DVQuery_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVQuery.CellClick
        Try
            ' Removes any floating combo box, so an editor left from a double-click does not stay
            ' over a different cell.
            DVQuery.Controls.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DVQuery_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVQuery.CellDoubleClick
        Try
            ' The last row gets no editor; a double-click there only removes any open editor.
            If e.RowIndex = DVQuery.RowCount - 1 Then
                DVQuery.Controls.Clear()
                Exit Sub
            End If
            Select Case e.ColumnIndex
                Case 1  '字段名
                    ' Tag is set to "" before assigning Text so the list's change handler sees a
                    ' non-Nothing Tag and exits instead of writing back. It is reset to Nothing at
                    ' the end, so only a later user pick updates the cell.
                    ComboBoxField.Tag = ""
                    DVQuery.Controls.Clear()
                    ComboBoxField.Bounds = DVQuery.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxField.Visible = True
                    ComboBoxField.Text = DVQuery(e.ColumnIndex, e.RowIndex).Value.ToString()
                    DVQuery.Controls.Add(ComboBoxField)
                    ComboBoxField.Tag = Nothing
                Case 2
                    ComboBoxType.Tag = ""
                    DVQuery.Controls.Clear()
                    ComboBoxType.Bounds = DVQuery.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxType.Visible = True
                    ComboBoxType.Text = DVQuery(e.ColumnIndex, e.RowIndex).Value.ToString()
                    DVQuery.Controls.Add(ComboBoxType)
                    ComboBoxType.Tag = Nothing
                Case 3    '比较
                    ComboBoxCompare.Tag = ""
                    DVQuery.Controls.Clear()
                    ComboBoxCompare.Bounds = DVQuery.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxCompare.Visible = True
                    ComboBoxCompare.Text = DVQuery(e.ColumnIndex, e.RowIndex).Value.ToString()
                    DVQuery.Controls.Add(ComboBoxCompare)
                    ComboBoxCompare.Tag = Nothing
                Case 4   '控件
                    ComboBoxControl.Tag = ""
                    DVQuery.Controls.Clear()
                    ComboBoxControl.Bounds = DVQuery.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxControl.Visible = True
                    ComboBoxControl.Text = DVQuery(e.ColumnIndex, e.RowIndex).Value.ToString()
                    DVQuery.Controls.Add(ComboBoxControl)
                    ComboBoxControl.Tag = Nothing
                Case 5  '辅助数据源
                    ' An auxiliary data source only applies to these three control types.
                    ' getAssData is called with the control type before the list is shown. Any
                    ' other control type clears the cell instead.
                    If (DVQuery.Item(4, e.RowIndex).Value.ToString = "CombBox") Or _
                    (DVQuery.Item(4, e.RowIndex).Value.ToString = "SupperCombBox") Or _
                    (DVQuery.Item(4, e.RowIndex).Value.ToString = "ComboTree") Then
                        getAssData(DVQuery.Item(4, e.RowIndex).Value.ToString())
                        ComboBoxAssData.Tag = ""
                        DVQuery.Controls.Clear()
                        ComboBoxAssData.Bounds = DVQuery.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                        ComboBoxAssData.Visible = True
                        ComboBoxAssData.Text = DVQuery(e.ColumnIndex, e.RowIndex).Value.ToString()
                        DVQuery.Controls.Add(ComboBoxAssData)
                        ComboBoxAssData.Tag = Nothing
                    Else
                        DVQuery(e.ColumnIndex, e.RowIndex).Value = ""
                    End If
                ' Columns without an editor hide the shared lists. Columns 0 and 6 onward fall
                ' here, and so does a click on the row header (index -1).
                Case Else
                    ComboBoxField.Visible = False
                    ComboBoxType.Visible = False
                    ComboBoxCompare.Visible = False
                    ComboBoxControl.Visible = False
                    ComboBoxData.Visible = False
                    ComboBoxTable.Visible = False
                    CBFiled.Visible = False
            End Select
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DVQuery_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVQuery.CellEnter
        Try
            DVQuery.Controls.Clear()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the chosen comparison into whichever cell is current. This relies on the
    ''' double-clicked cell still being current, which holds because clicking elsewhere clears the
    ''' editor first.
    ''' </summary>
    Private Sub ComboBoxCompare_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCompare.SelectedIndexChanged
        Try
            ' A non-Nothing Tag means the list is being set up by the double-click handler, not
            ' changed by the user.
            If ComboBoxCompare.Tag IsNot Nothing Then
                Exit Sub
            End If
            DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxCompare.Text
            ComboBoxCompare.Visible = False
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "图表设计"
    ''' <summary>
    ''' Builds the eight chart columns once. On the first call Columns(0) throws on the empty
    ''' collection, and the Catch lets setup continue. Later calls find a column and exit, so
    ''' repeated calls never add duplicate columns.
    ''' </summary>
    Private Sub ini_DVChart()
        Try
            If DVChart.Columns(0) IsNot Nothing Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        DVChart.AutoSize = False
        DVChart.AllowUserToAddRows = True
        DVChart.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DVChart.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        DVChart.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
        DVChart.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        DVChart.BorderStyle = BorderStyle.None
        DVChart.RowHeadersVisible = False
        DVChart.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DVChart.MultiSelect = False
        DVChart.BackgroundColor = Color.White
        DVChart.DefaultCellStyle.SelectionBackColor = Color.SpringGreen
        DVChart.DefaultCellStyle.SelectionForeColor = Color.FromArgb(44, 90, 154)

        With DVChart
            .Columns.AddRange(New DataGridViewColumn() {New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, _
                        New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, _
                        New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn})
            .Columns(0).Name = "ID"
            .Columns(1).Name = "图表名称"
            .Columns(2).Name = "图表类型"
            .Columns(3).Name = "组字段"
            .Columns(4).Name = "组名称"
            .Columns(5).Name = "数据类型"
            .Columns(6).Name = "值字段"
            .Columns(7).Name = "排序"

            ' Only the name and sort columns accept typing; the other visible columns change only
            ' through the floating lists.
            .Columns(1).ReadOnly = False
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = False
        End With
    End Sub

    ''' <summary>
    ''' Skips sizing until DVChart_BindData has set mBooSize. Six visible columns each get one
    ''' seventh of the grid width. For example, a 700-pixel grid gives 100 pixels each, while column
    ''' 6 keeps its default width and column 0 is hidden.
    ''' </summary>
    Private Sub setDVChartWidth()
        If mBooSize = False Then
            Return
        End If
        With DVChart
            .Columns(0).Visible = False
            .Columns(1).Width = .Width / 7
            .Columns(2).Width = .Width / 7
            .Columns(3).Width = .Width / 7
            .Columns(4).Width = .Width / 7
            .Columns(5).Width = .Width / 7
            .Columns(7).Width = .Width / 7
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds DVChart from the TB_CHART rows for mUIID, ordered by BC_INDEX. Grid column 4 is
    ''' filled from BC_DISPLAY and column 5 from BC_DATA_TYPE; Button26 maps them back the same way.
    ''' </summary>
    Private Sub DVChart_BindData()
        Dim i As Integer = 1 '序号从1开始
        Dim sSQL As String = "select * from TB_CHART where BC_UIID='" & Replace(mUIID, "'", "''") & "' order by BC_INDEX"
        Dim ds As DataSet = AppDB.getDataSet(sysParams, sSQL, G_WS)
        DVChart.Rows.Clear()
        Dim dr As DataRow = Nothing
        If ds.Tables(0).Rows.Count > 0 Then
            dr = ds.Tables(0).Rows(0)
            For Each dr In ds.Tables(0).Rows
                DVChart.Rows.Add(dr("BC_ID").ToString, dr("BC_NAME").ToString, dr("BC_TYPE").ToString, dr("BC_GROUP").ToString, dr("BC_DISPLAY").ToString, _
                                 dr("BC_DATA_TYPE").ToString, dr("BC_VALUE").ToString, dr("BC_INDEX").ToString)
                i = i + 1
            Next
        End If
        ' The flag is set before sizing because setDVChartWidth returns early while mBooSize is
        ' False.
        mBooSize = True
        setDVChartWidth()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        DVChart_BindData()
        ' Button27 is enabled only after the chart rows have been loaded.
        Button27.Enabled = True
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        Try
            ' A new chart row defaults to "BarChart" with "SumValue". Its sort value is RowCount -
            ' 1 read before the add: two charts plus the last row give "2".
            DVChart.Rows.Add("", "", "BarChart", "", "", "SumValue", "", (DVChart.RowCount - 1).ToString())
            DVChart.CurrentCell = DVChart.Rows(DVChart.Rows.Count - 1).Cells(1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Try
            ' When no cell is current, the exception is caught and nothing is removed.
            If DVChart.CurrentCell.RowIndex >= 0 Then
                DVChart.Rows.RemoveAt(DVChart.CurrentCell.RowIndex)
                DVChart.CurrentCell = DVChart.Rows(DVChart.Rows.Count - 1).Cells(1)
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "DataGridView双击事件"
    Private Sub DVChart_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVChart.CellContentClick

    End Sub

    ''' <summary>
    ''' Double-click editor for chart rows: column 2 gets the chart-type list, columns 3, 4 and 6
    ''' share the field list, and column 5 gets the data-type list. The Tag guard works as it does
    ''' in DVQuery.
    ''' </summary>
    Private Sub DVChart_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVChart.CellDoubleClick
        Try
            If e.RowIndex = DVChart.RowCount - 1 Then
                DVChart.Controls.Clear()
                Exit Sub
            End If
            Select Case e.ColumnIndex
                Case 2
                    ComboBoxChartType.Tag = ""
                    DVChart.Controls.Clear()
                    ComboBoxChartType.Bounds = DVChart.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxChartType.Visible = True
                    ComboBoxChartType.Text = DVChart(e.ColumnIndex, e.RowIndex).Value.ToString()
                    DVChart.Controls.Add(ComboBoxChartType)
                    ComboBoxChartType.Tag = Nothing
                ' The group field, group name and value field all pick from the same field list;
                ' its change handler decides what extra to fill based on the current column.
                Case 3, 4, 6
                    ComboBoxChartField.Tag = ""
                    DVChart.Controls.Clear()
                    ComboBoxChartField.Bounds = DVChart.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxChartField.Visible = True
                    ComboBoxChartField.Text = DVChart(e.ColumnIndex, e.RowIndex).Value.ToString()

                    DVChart.Controls.Add(ComboBoxChartField)
                    ComboBoxChartField.Tag = Nothing
                Case 5   '数据类型
                    ComboBoxDataType.Tag = ""
                    DVChart.Controls.Clear()
                    ComboBoxDataType.Bounds = DVChart.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxDataType.Visible = True
                    ComboBoxDataType.Text = DVChart(e.ColumnIndex, e.RowIndex).Value.ToString()
                    DVChart.Controls.Add(ComboBoxDataType)
                    ComboBoxDataType.Tag = Nothing
                Case Else
                    ComboBoxField.Visible = False
                    ComboBoxChartType.Visible = False
                    ComboBoxCompare.Visible = False
                    ComboBoxControl.Visible = False
                    ComboBoxData.Visible = False
                    ComboBoxTable.Visible = False
                    CBFiled.Visible = False
                    ComboBoxChartField.Visible = False

            End Select
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Entering any cell removes the floating list, so an editor never stays over a cell it was not
    ''' opened for.
    ''' </summary>
    Private Sub DVChart_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVChart.CellEnter
        Try
            DVChart.Controls.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub DVChart_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DVChart.DoubleClick
    End Sub


#End Region

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        Button26.Enabled = False
        Try
            ' Once the rows are built, all saved charts for this screen are deleted, and the grid is
            ' then inserted as the full replacement.
            ' With only the placeholder row left, the delete stands and nothing is inserted, so
            ' every chart for the screen is removed.
            If DVChart.RowCount = 1 Then
                ' The screen's rows are removed through DelData with an extra condition on
                ' BC_UIID, with quotes doubled as in the other SQL.
                AppDB.DelData(sysParams, "TB_CHART", "", "", False, " and BC_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
                ' The button is re-enabled before this early exit because the final re-enable line
                ' is never reached on this path.
                Button26.Enabled = True
                Exit Sub
            End If
            Dim arr(,) As String = Nothing
            ' The upper bound Rows.Count - 2 leaves out the last row. For example, three charts
            ' plus that row give Rows.Count 4 and an array of 3 rows by 8 columns.
            ReDim Preserve arr(DVChart.Rows.Count - 2, 7)
            Dim i As Integer = 0
            For i = 0 To DVChart.Rows.Count - 2
                ' Rows whose name cell is Nothing fill no slots, so their entries in arr stay
                ' Nothing.
                If DVChart.Rows(i).Cells(1).Value Is Nothing Then
                Else
                    ' Each entry is a column name and its value joined by the 〓 character; the
                    ' chart ID in column 0 is not written.
                    arr(i, 0) = "BC_UIID" & "〓" & mUIID
                    arr(i, 1) = "BC_NAME" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(1).Value)
                    arr(i, 2) = "BC_TYPE" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(2).Value)
                    arr(i, 3) = "BC_GROUP" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(3).Value)
                    arr(i, 4) = "BC_DATA_TYPE" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(5).Value)
                    arr(i, 5) = "BC_DISPLAY" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(4).Value)
                    arr(i, 6) = "BC_VALUE" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(6).Value)
                    arr(i, 7) = "BC_INDEX" & "〓" & Convert.ToString(DVChart.Rows(i).Cells(7).Value)
                End If
            Next
            ' The delete comes after the array is built, so an exception while reading the grid
            ' leaves the saved charts untouched.
            AppDB.DelData(sysParams, "TB_CHART", "", "", False, " and BC_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
            AppDB.AddNew(sysParams, "TB_CHART", "BC_ID", arr, True, G_WS)
            MsgBox("应用保存成功!", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            ' Any failure is reported through ShowStandardError, and execution then continues to
            ' re-enable the button.
            ShowStandardError(ex, "Button8_Click")
        End Try
        Button26.Enabled = True
    End Sub


    Private Sub ComboBoxChartType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxChartType.SelectedIndexChanged
        Try
            ' A Nothing Tag means the user picked the value; a non-Nothing Tag means the
            ' double-click handler is still filling the list.
            If ComboBoxChartType.Tag Is Nothing Then
            Else
                Exit Sub
            End If
            DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex).Value = ComboBoxChartType.Text
            ComboBoxChartType.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxDataType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDataType.SelectedIndexChanged
        Try
            If ComboBoxDataType.Tag Is Nothing Then
            Else
                Exit Sub
            End If
            DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex).Value = ComboBoxDataType.Text

            ComboBoxDataType.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ComboBoxChartField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxChartField.SelectedIndexChanged
        Try
            If ComboBoxChartField.Tag Is Nothing Then
            Else
                Exit Sub
            End If
            ' Only the text before the first "|" is stored, so "A|B" stores "A". The cell tooltip
            ' is then set from getSigleFiledLang for that same name.
            DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex).Value = ComboBoxChartField.Text.Trim.Split("|"c)(0)
            DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(ComboBoxChartField.Text.Trim.Split("|"c)(0))
            ' Choosing a group field also copies the name into the group-name column next to it,
            ' overwriting whatever was there.
            If DVChart.CurrentCell.ColumnIndex = 3 Then
                DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex + 1).Value = ComboBoxChartField.Text.Trim.Split("|"c)(0)
            End If
            ComboBoxChartField.Visible = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds the thirteen field-grid columns once, using the same first-call exception check as
    ''' ini_DVChart.
    ''' </summary>
    Private Sub ini_DVNew()
        Try
            If DVNew.Columns(0) IsNot Nothing Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        DVNew.AutoSize = False
        DVNew.AllowUserToAddRows = True
        DVNew.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DVNew.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        DVNew.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
        DVNew.CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
        DVNew.BorderStyle = BorderStyle.None
        DVNew.RowHeadersVisible = False
        DVNew.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DVNew.MultiSelect = False
        DVNew.BackgroundColor = Color.White
        DVNew.DefaultCellStyle.SelectionBackColor = Color.SpringGreen
        DVNew.DefaultCellStyle.SelectionForeColor = Color.FromArgb(44, 90, 154)

        With DVNew
            .Columns.AddRange(New DataGridViewColumn() {New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, _
                        New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, _
                        New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, _
                        New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, _
                        New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn})
            .Columns(0).Name = "ID"
            .Columns(1).Name = "字段名"
            .Columns(2).Name = "显示名称（为空即字段名）"
            .Columns(3).Name = "字段类型"
            .Columns(4).Name = "控件类型"
            .Columns(5).Name = "辅助数据源"
            .Columns(6).Name = "辅助数据源ID"
            .Columns(7).Name = "是否可以为空"
            .Columns(8).Name = "数值是否可以重复"
            .Columns(9).Name = "格式化"
            .Columns(10).Name = "排序"
            .Columns(11).Name = "字段语言"
            .Columns(12).Name = "是否可修改"

            ' Only the sort and language columns accept typing. Column 6 is hidden instead of
            ' locked, and column 0 keeps its defaults.
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).Visible = False
            .Columns(7).ReadOnly = True
            .Columns(8).ReadOnly = True
            .Columns(9).ReadOnly = True
            .Columns(10).ReadOnly = False
            .Columns(11).ReadOnly = False
            .Columns(12).ReadOnly = True

        End With
    End Sub

End Class
