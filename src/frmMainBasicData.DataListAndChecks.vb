Imports PrjImpExp
Imports DBBase
Imports System.Data
Imports System.Data.SqlClient
Imports ICSharpCode.TextEditor.TextEditorControl
Imports ICSharpCode.TextEditor
Imports WeifenLuo.WinFormsUI
Imports ExpandableGridView
Imports MT.WindowsUI.DataGridView
Imports MT.WindowsUI.Win32

Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

    '查询数据
    Private Sub LinkLabelQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LinkLabelNew.Click
        ' The link is disabled while the query runs so a second click cannot start another one. It
        ' is re-enabled after the Try block, whether or not the query failed.
        LinkLabelNew.Enabled = False
        Dim strSQL As String
        Dim ds As DataSet
        Dim strWhere As String
        Dim strOrder As String = ""

        strSQL = mSqlValue

        Try
            ' getQuerySql supplies only extra conditions. When the base SQL already has a where,
            ' they are appended straight after it, so they must be empty or begin with a joiner
            ' such as and.
            strWhere = getQuerySql()

            ' The search is case-sensitive, so only a lowercase order or where is found.
            ' Everything from order onward is cut off, the conditions are inserted, and the order
            ' clause goes back at the end. For example, select * from T order by A with conditions
            ' " and B='x'" becomes select * from T where 1=1  and B='x' order by A. The where 1=1
            ' lets the conditions be added unchanged.
            If strSQL.IndexOf("order") > -1 Then
                strOrder = Microsoft.VisualBasic.Right(strSQL, strSQL.Length - strSQL.IndexOf("order"))
            End If
            If strSQL.IndexOf("where") > -1 Then
                strSQL = Replace(strSQL, strOrder, "") & strWhere & " " & strOrder
            Else
                strSQL = Replace(strSQL, strOrder, "") & " where 1=1 " & strWhere & " " & strOrder
            End If

            ' The final statement is kept in mSqlQueryValue.
            mSqlQueryValue = strSQL

            ds = AppDB.getDataSet(sysParams, strSQL, G_WS)

            DVData.DataSource = ds.Tables(0).DefaultView
            ' The DataSet on DVData.Tag is also the source that getModifyValue filters to fill the
            ' edit fields.
            DVData.Tag = ds '提供EXCEL导出用
            ' Me.Tag holds the row count of the latest result.
            Me.Tag = DVData.Rows.Count
            '树形界面按查询结果重建树
            If mType = "tree" Then CheckBoxActive_CheckedChanged(Nothing, Nothing)
        Catch ex As Exception
            ' The failing statement text is passed along with the error.
            ShowStandardError(ex, strSQL)
        End Try

        ' getDataSum below runs even when the query failed, against whatever the grid still holds.
        LinkLabelNew.Enabled = True
        '执行选定数据的合计
        getDataSum()
    End Sub

    ''' <summary>
    ''' 实现Tab键的效果
    ''' </summary>
    ''' <param name="iType">ActiveControl.Tag值</param>
    ''' <remarks></remarks>
    Public Sub makeDataList(ByVal iType As Integer)
        ' Panel3.Tag holds the current mode as a string: 0 query, 1 new, 2 modify. While it is
        ' Nothing no mode is built. Asking for the mode already shown returns at once without
        ' rebuilding the panel.
        If Panel3.Tag Is Nothing Then Exit Sub
        Try
            If Panel3.Tag.ToString = iType.ToString Then Exit Sub

            Panel3.Tag = iType.ToString

            Dim i As Integer
            TableLayoutPanel3.Controls.Clear()
            '默认把第一行的某一列定位
            Try
                ' When the grid has rows but no current cell, the code finds the first column
                ' whose cell is visible in the last row and makes that column of row 0 current,
                ' because the modify case reads DVData.CurrentCell. Failures here are ignored.
                If DVData.CurrentCell Is Nothing Then
                    If DVData.RowCount > 0 Then
                        Dim i_col As Integer = 0
                        For cnt As Integer = 0 To DVData.ColumnCount - 1
                            If DVData.Rows(DVData.Rows.Count - 1).Cells(cnt).Visible = True Then
                                i_col = cnt
                                Exit For
                            End If
                        Next
                        DVData.CurrentCell = DVData.Rows(0).Cells(i_col)
                    End If
                End If
            Catch ex As Exception
            End Try

            Select Case iType
                Case 0 '查询
                    ' The three toolbar buttons are kept in step with the mode so only the current
                    ' one is checked; ButtonRefresh_Click reads them to decide what to re-run.
                    TBNew.Checked = False
                    TBModify.Checked = False
                    TBQuery.Checked = True

                    Call getQueryConntrols()

                    Dim TBLabel As Label
                    ' Five empty labels fill the first cells of TableLayoutButton, because the
                    ' panel places controls in the order they are added, so the action link lands
                    ' in the sixth cell. The same pattern repeats in the other two modes.
                    TableLayoutButton.Controls.Clear()
                    For i = 0 To 4
                        TBLabel = New Label
                        TableLayoutButton.Controls.Add(TBLabel)
                    Next
                    TableLayoutButton.Controls.Add(LinkLabelNew)
                    LinkLabelNew.Visible = True
                Case 1 '新增 
                    TBNew.Checked = True
                    TBModify.Checked = False
                    TBQuery.Checked = False

                    ' In new mode the fields are built with their defaults and no row is loaded.
                    getNewConntrols(TableLayoutPanel3, LinkLabelMod, "add")

                    TableLayoutButton.Controls.Clear()
                    For i = 0 To 4
                        Dim TBLabel As New Label
                        TableLayoutButton.Controls.Add(TBLabel)
                    Next

                    TableLayoutButton.Controls.Add(LinkLabelMod)
                    LinkLabelMod.Visible = True
                Case 2 ' 修改 
                    TBNew.Checked = False
                    TBModify.Checked = True
                    TBQuery.Checked = False

                    Dim uuid As String = "" '当前需要修改的数据
                    ' getNewConntrols must run first. It rebuilds the fields and sets
                    ' TableLayoutPanel3.Tag to the object key column that the lookup below reads.
                    getNewConntrols(TableLayoutPanel3, LinkLabelQuery, "mod")
                    Select Case mType
                        Case "tree"
                            ' A tree screen always loads the fixed key D0000. Other screens take
                            ' the key from the current grid row, so a missing current cell raises
                            ' an error that the outer Catch reports.
                            getModifyValue(TableLayoutPanel3, "D0000")
                        Case Else
                            getModifyValue(TableLayoutPanel3, DVData.Rows(DVData.CurrentCell.RowIndex).Cells(getNowLangValue(TableLayoutPanel3.Tag.ToString())).Value.ToString)
                    End Select

                    TableLayoutButton.Controls.Clear()
                    For i = 0 To 4
                        Dim TBLabel As New Label
                        TableLayoutButton.Controls.Add(TBLabel)
                    Next

                    TableLayoutButton.Controls.Add(LinkLabelQuery)
                    LinkLabelQuery.Visible = True
                    LinkLabelQuery.Enabled = True
            End Select
            ' DoEvents lets the rebuilt controls lay out before Panel3 is shown.
            System.Windows.Forms.Application.DoEvents()
            If Not (Panel3.Visible = True) Then Panel3.Visible = True
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Sub

    '取出单笔数据
    Private Sub getModifyValue(ByVal TP As TableLayoutPanel, ByVal strValue As String)
        Try
            ' The row is looked up in the DataSet left on DVData.Tag by the last query, not
            ' re-read from the database, so it holds only the columns that query returned.
            If DVData.Rows.Count > 0 Then
                Dim ds As DataSet = DVData.Tag
                Dim strKeyField As String = TP.Tag.ToString
                ' TP.Tag is the object key column set by getNewConntrols; without it nothing is
                ' filled.
                If strKeyField = "" Then Exit Sub
                ' The key value is kept on LinkLabelQuery, the link shown in modify mode.
                LinkLabelQuery.Tag = strValue
                ErrorProvider1.Clear()
                Dim strWhere As String = ""
                '根据调出条件是很多的，故视情况，再进行定制设置
                Select Case mUIID
                    ' This screen identifies a row by subsidy type, area and grade from the
                    ' current grid row plus the site in sysParams(0), instead of by the single
                    ' key. Quotes are doubled because the text is a DataTable.Select filter.
                    Case "1.2.1.10" '差旅补助维护
                        Dim nowRow As Integer = DVData.CurrentCell.RowIndex
                        strWhere = getNowLangValue("EVECTION_SUBSIDY_TYPE") & "='" & DVData.Rows(nowRow).Cells(getNowLangValue("EVECTION_SUBSIDY_TYPE")).Value.ToString.Replace("'", "''") & "' and " & _
                                    getNowLangValue("EVECTION_SUBSIDY_AREA") & "='" & DVData.Rows(nowRow).Cells(getNowLangValue("EVECTION_SUBSIDY_AREA")).Value.ToString.Replace("'", "''") & "' and " & _
                                    getNowLangValue("EVECTION_SUBSIDY_GRADE") & "='" & DVData.Rows(nowRow).Cells(getNowLangValue("EVECTION_SUBSIDY_GRADE")).Value.ToString.Replace("'", "''") & "' and  " & _
                                    getNowLangValue("EVECTION_SUBSIDY_SITE") & "='" & Replace(sysParams(0), "'", "''") & "'"
                    Case Else
                        strWhere = getNowLangValue(strKeyField) & "='" & Replace(strValue, "'", "''") & "'"
                End Select

                Dim aryTagChid() As String
                ' Each matching row is written into the controls in turn, so if several match, the
                ' last one wins.
                For Each dr As DataRow In ds.Tables(0).Select(strWhere)
                    For Each CurrentControl As Control In TP.Controls
                        If Not (CurrentControl.Tag Is Nothing) Then
                            ' Tag positions follow the layout string built in getNewConntrols: 0
                            ' is the field, 7 the lookup name column and 18 the field name.
                            aryTagChid = CurrentControl.Tag.ToString.Split("|")
                            Try
                                Select Case Microsoft.VisualBasic.Left(CurrentControl.Name, 4)
                                    Case "UITB" '文本
                                        CurrentControl.Text = dr(getNowLangValue(aryTagChid(0))).ToString
                                    Case "UICB" '下拉盒
                                        Dim uICB As ComboBox = CurrentControl
                                        ' FindString matches by prefix and returns -1 when nothing
                                        ' matches, which leaves the list with no selection.
                                        uICB.SelectedIndex = uICB.FindString(dr(getNowLangValue(aryTagChid(7))).ToString)
                                    Case "UICT"
                                        CurrentControl.Text = dr(getNowLangValue(aryTagChid(18))).ToString
                                        ' The value is appended as a new last element of the Tag,
                                        ' where check_Data reads it. Each call adds one more
                                        ' element, and the last one is always the newest.
                                        CurrentControl.Tag &= "|" & dr(getNowLangValue(aryTagChid(0))).ToString
                                    Case "UISC" '查询SEARCHControl是通过Text值进行调取，故不可以用ID名称
                                    Case "UICK" '点值
                                        Dim uICK As CheckBox = CurrentControl
                                        If dr(getNowLangValue(aryTagChid(0))).ToString = "Y" Then uICK.Checked = True Else uICK.Checked = False
                                    Case "UIDT" '日期控件
                                        Dim uIDT As DateTimePicker = CurrentControl
                                        uIDT.Value = CDate(dr(getNowLangValue(aryTagChid(0))).ToString)
                                End Select
                            Catch ex As Exception
                                ' A failure on one control shows a message and moves on to the
                                ' next control.
                                MsgBox(ex.Message & "，可以尝试请检查数据源是否有显示该字段！", MsgBoxStyle.Information, "系统提示")
                            End Try
                        End If
                    Next
                    '带出标题上的控件信息技术,需有识别编号的标识区分
                    For Each CurrentControl As Control In PanelDegradado1.Controls
                        ' FIXV controls sit on PanelDegradado1, outside TP, so they are filled in
                        ' a separate pass.
                        If Not (CurrentControl.Tag Is Nothing) Then
                            Dim aryTag() As String = CurrentControl.Tag.ToString.Split("|")
                            Select Case Microsoft.VisualBasic.Left(CurrentControl.Name, 4)
                                Case "FIXV"
                                    CurrentControl.Text = dr(getNowLangValue(aryTag(0))).ToString
                            End Select
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            ShowStandardError(ex, "getModifyValue")
        End Try
    End Sub

    '重新查询
    Public Sub ButtonRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TBRefresh.Click
        ' Each checked mode re-runs its own toolbar handler before the grid is rebuilt.
        If TBQuery.Checked = True Then
            TBQuery_Click(Nothing, Nothing)
        End If
        If TBNew.Checked = True Then
            TBNew_Click(Nothing, Nothing)
        End If
        If TBModify.Checked = True Then
            TBModify_Click(Nothing, Nothing)
        End If
        PictureBox2.Visible = True
        ' DoEvents lets PictureBox2 appear before the slow reset.
        System.Windows.Forms.Application.DoEvents()

        '重新建立Table所占的空间会慢一点
        Try
            ' Data source, rows and columns are all cleared so the next load builds the grid from
            ' scratch. Errors here are ignored.
            DVData.DataSource = Nothing
            DVData.Rows.Clear()
            DVData.Columns.Clear()
        Catch ex As Exception

        End Try

        DVData.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

        ' booRefresh is set before startRunBG, so it is already in place when the background run
        ' starts.
        booRefresh = True
        startRunBG()

    End Sub

    '检查数据输入的是否有遗漏的数据
    Private Function check_Data(ByVal TP As TableLayoutPanel) As Boolean
        ' The result starts True and any failing check sets it to False. The loop still visits
        ' every control so that all errors get marked, and focus ends on the last failing control.
        check_Data = True
        ErrorProvider1.Clear()
        For Each CurrentControl As Control In TP.Controls
            '特殊ErrorProvider1判断
            Select Case Microsoft.VisualBasic.Left(CurrentControl.Name, 4)
                ' Labels are skipped, because their Tag is not the pipe layout string.
                Case "UILB"
                Case "UITB"
                    Dim AryTag() As String = CurrentControl.Tag.ToString.Split("|")
                    ' Position 11 is BN_EMPTY, where N means required, and position 1 is the field
                    ' type. Here N is matched in any case, while the list and tree cases below
                    ' match only uppercase.
                    If AryTag(11).ToUpper = "N" Then
                        If CurrentControl.Text.Trim = "" Then
                            ErrorProvider1.SetError(CurrentControl, "数据不能为空!")
                            CurrentControl.Focus()
                            check_Data = False
                        Else
                            ErrorProvider1.SetError(CurrentControl, "")
                            If AryTag(1) = "Number" Then
                                If Not (IsNumeric(CurrentControl.Text.Trim)) Then
                                    ErrorProvider1.SetError(CurrentControl, "数据必须数字!")
                                    check_Data = False
                                    CurrentControl.Focus()
                                Else
                                    ErrorProvider1.SetError(CurrentControl, "")
                                End If
                            End If
                            If AryTag(1) = "Date" Then
                                If Not (IsDate(CurrentControl.Text.Trim)) Then
                                    ErrorProvider1.SetError(CurrentControl, "数据必须日期格式,如: 2007-09-29!")
                                    check_Data = False
                                    CurrentControl.Focus()
                                Else
                                    ErrorProvider1.SetError(CurrentControl, "")
                                End If
                            End If
                        End If
                    Else
                        ' An optional field is checked for number or date format only when
                        ' something was typed.
                        ErrorProvider1.SetError(CurrentControl, "")
                        If AryTag(1) = "Number" AndAlso CurrentControl.Text.Trim <> "" Then
                            If Not (IsNumeric(CurrentControl.Text.Trim)) Then
                                ErrorProvider1.SetError(CurrentControl, "数据必须数字!")
                                check_Data = False
                                CurrentControl.Focus()
                            Else
                                ErrorProvider1.SetError(CurrentControl, "")
                            End If
                        End If
                        If AryTag(1) = "Date" AndAlso CurrentControl.Text.Trim <> "" Then
                            If Not (IsDate(CurrentControl.Text.Trim)) Then
                                ErrorProvider1.SetError(CurrentControl, "数据必须日期格式,如: 2007-09-29!")
                                check_Data = False
                                CurrentControl.Focus()
                            Else
                                ErrorProvider1.SetError(CurrentControl, "")
                            End If
                        End If
                    End If
                Case "UICB" '下拉盒
                    Dim AryTag() As String = CurrentControl.Tag.ToString.Split("|")
                    Dim _value As String = getComboSelectValue(CurrentControl)
                    If AryTag(11) = "N" Then
                        If _value.Trim = "" Then
                            ErrorProvider1.SetError(CurrentControl, "请选取数据输入!")
                            check_Data = False
                            CurrentControl.Focus()
                        Else
                            ErrorProvider1.SetError(CurrentControl, "")
                        End If
                    End If
                Case "UICT"
                    Dim AryTag() As String = CurrentControl.Tag.ToString.Split("|")
                    ' The last Tag element is the chosen value. A fresh layout string ends with a
                    ' pipe, so splitting it yields a trailing empty element. The field therefore
                    ' counts as empty until a value is appended, as getModifyValue does.
                    Dim _value As String = AryTag(AryTag.Length - 1)
                    If AryTag(11) = "N" Then
                        If _value.Trim = "" Then
                            ErrorProvider1.SetError(CurrentControl, "请选取数据输入!")
                            check_Data = False
                            CurrentControl.Focus()
                        Else
                            ErrorProvider1.SetError(CurrentControl, "")
                        End If
                    End If
                Case "UISC" '查询SEARCHControl是通过Text值进行调取，故不可以用ID名称
                Case "UICK"  '点值
                Case "UIDT" '日期控件
                    ' Date pickers are always required, whatever BN_EMPTY holds, and their text
                    ' must also pass IsDate.
                    Dim AryTag() As String = CurrentControl.Tag.ToString.Split("|")
                    Dim _value As String = getDateTimeValue(CurrentControl)
                    If _value.Trim = "" Then
                        ErrorProvider1.SetError(CurrentControl, "请选取数据输入!")
                        check_Data = False
                        CurrentControl.Focus()
                    Else
                        ErrorProvider1.SetError(CurrentControl, "")
                        If Not (IsDate(CurrentControl.Text.Trim)) Then
                            ErrorProvider1.SetError(CurrentControl, "数据必须日期格式,如: 2007-09-29!")
                            check_Data = False
                            CurrentControl.Focus()
                        Else
                            ErrorProvider1.SetError(CurrentControl, "")
                        End If
                    End If
            End Select

        Next
    End Function

End Class
