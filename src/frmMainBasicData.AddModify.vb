' Saves edits made in the form's editing panel back to the selected record. Add_Modify_Data reads
' the prefixed input controls, whose Tags carry pipe-separated field metadata, and runs a
' duplicate check for each field against the database. It writes each value into the cached
' DataSet kept in DVData.Tag and sends the collected field〓value pairs to DBBase.AppDB.UpdateData.
' It then relabels or removes the selected tree node, or rebinds the grid. LinkLabelQuery.Tag
' holds the key of the record being edited, and mFLangValue maps field names to displayed column
' names. LinkLabelMod_Click confirms and validates before calling Add_Modify_Data, and
' TBModify_Click switches the editing mode.
Imports WeifenLuo.WinFormsUI.docking
Imports System.Drawing.Drawing2D

Imports DBBase.BaseFunctions
Imports DBBase.BaseParams

Imports SpreadsheetGear


Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

    '用户唯一标识

    Private Sub getTraverseNode(ByVal nodelist As TreeNodeCollection, ByVal struUp As String)
        ' Depth-first search that stores in mParentNode a node whose Tag contains struUp; every
        ' node visited needs a non-null Tag. Exit Sub leaves only the current level of recursion,
        ' so the levels above keep iterating and any later match overwrites mParentNode. It ends
        ' up holding the last match reached, or keeps its previous value when nothing matches.
        For Each nd As TreeNode In nodelist
            If nd.Tag.ToString.IndexOf(struUp) > -1 Then
                mParentNode = nd
                Exit Sub
            End If
            ' Children are searched only after the node itself failed to match.
            getTraverseNode(nd.Nodes, struUp)
        Next
    End Sub

    ''' <summary>
    ''' Refreshes, through setComboTree, each UICT control in TP whose Tag contains TreeName; the
    ''' other prefixes have empty branches and are left alone. Every UICT control must have a Tag.
    ''' </summary>
    Private Sub setTreeControlsUpdate(ByVal TP As TableLayoutPanel, ByVal TreeName As String)
        For Each c As Control In TP.Controls()
            ' The control kind comes from the first four characters of the name; only UICT
            ' controls are acted on here.
            Select Case Microsoft.VisualBasic.Left(c.Name, 4)
                Case "UILB"
                Case "UITB"
                Case "UICB"
                Case "UICT"
                    If c.Tag.ToString.IndexOf(TreeName) > -1 Then setComboTree(c)
                Case "UISC"
                Case "UICK"
                Case "UIDT"
            End Select
        Next
    End Sub


    Private Function Add_Modify_Data(ByVal TP As TableLayoutPanel, ByVal iRow As Integer) As Boolean
        Add_Modify_Data = False
        Dim mTableDataSet As System.Data.DataSet
        Dim IntStructure As Integer = 0
        Dim IntControlNum As Integer = 0
        Dim mInsertData() As String = Nothing
        Dim mKeyName As String = ""
        Dim mStrCaption As String = ""
        Dim mTableName As String = ""
        Dim mStrWhere As String = ""
        Try
            ' Counts every non-UILB control in TP, including UISC ones that never fill a slot,
            ' plus every FIXV control. The array therefore has at least as many slots as values
            ' written.
            For Each c As Control In TP.Controls()
                If Microsoft.VisualBasic.Left(c.Name, 4) = "UILB" Then
                Else
                    IntControlNum = IntControlNum + 1
                End If
            Next
            For Each c As Control In PanelDegradado1.Controls
                If Microsoft.VisualBasic.Left(c.Name, 4) = "FIXV" Then
                    IntControlNum = IntControlNum + 1
                End If
            Next
            ' ReDim gives an upper bound of IntControlNum, that is IntControlNum + 1 slots; unused
            ' trailing slots stay Nothing. Example: 4 counted controls give slots 0 to 4.
            ReDim Preserve mInsertData(IntControlNum)
            mTableName = ""
            ' TP.Tag supplies the starting key field; it is replaced by index 14 of the first
            ' tagged control's metadata.
            mKeyName = TP.Tag.ToString
            '得到数据集
            mTableDataSet = DVData.Tag
            '设置条件字符
            mStrWhere = ""
            '设置条件字符
            If mUIID = "1.2.1.10" Then
                ' mTableName starts empty, so the first control with a Tag replaces this filter
                ' with a single-key filter. The compound filter is built again after both loops,
                ' for the update.
                mStrWhere = getNowLangValue("EVECTION_SUBSIDY_TYPE") & "='" & DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_TYPE")).Value.ToString & "' and " & _
                            getNowLangValue("EVECTION_SUBSIDY_AREA") & "='" & DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_AREA")).Value.ToString & "' and " & _
                            getNowLangValue("EVECTION_SUBSIDY_GRADE") & "='" & DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_GRADE")).Value.ToString & "' and  " & _
                            getNowLangValue("EVECTION_SUBSIDY_SITE") & "='" & sysParams(0) & "'"
            Else
                ' Filter on the cached table: the displayed key column equals LinkLabelQuery.Tag,
                ' with single quotes doubled for the DataTable expression. Example: key DEPT_CODE
                ' with no language mapping and tag O'K gives DEPT_CODE='O''K'.
                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
            End If
            

            '处理固定不可修改的数据
            For Each c As Control In PanelDegradado1.Controls
                ' Only tagged controls take part. In the pipe-separated Tag, index 0 is the field,
                ' 13 the table, 14 the key field, 15 the duplicate-check flag, 18 a companion
                ' column and 19 a dictionary code.
                If c.Tag IsNot Nothing Then
                    Dim strFix() As String = c.Tag.ToString.Split("|")
                    Select Case Microsoft.VisualBasic.Left(c.Name, 4)
                        Case "FIXV"
                            ' Each entry is the raw field name and the trimmed value joined by 〓,
                            ' the pair format passed to UpdateData.
                            mInsertData(IntStructure) = strFix(0) & "〓" & c.Text.Trim
                            IntStructure = IntStructure + 1
                            ' Only the first tagged control sets the table, key and filter for the
                            ' whole call; indexes 13 and 14 of later controls are ignored.
                            If mTableName = "" Then
                                mTableName = strFix(13)
                                mKeyName = strFix(14)
                                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
                            End If
                            '判断是否需要对该字段数据进行唯一性检查
                            If getFieldValueBoo(mTableName, mKeyName, LinkLabelQuery.Tag.ToString, strFix(0), c.Text.Trim, c, strFix(15)) = False Then Exit Function
                            '数字字典对应值
                            Dim mZddm As String = ""
                            ' With the $G_HS code, the entered text is looked up in G_HS_VALUE,
                            ' read as alternating name|code entries, and the entry that follows
                            ' becomes the code. Example: G_HS_VALUE A|1|B|2 and text b give index
                            ' 2 and code 2. Text that is not in the list gives index -1 and so the
                            ' first entry.
                            Select Case strFix(19)
                                Case "$G_HS"
                                    mZddm = G_HS_VALUE.Split("|")(Array.IndexOf(G_HS_VALUE.Split("|"), c.Text.ToUpper.Trim) + 1)
                                    ' Select(mStrWhere)(0) needs at least one matching row in the
                                    ' cached table; with none, the index throws and the outer
                                    ' Catch returns False.
                                    mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(strFix(0))) = c.Text.Trim
                                    ' The code goes into the companion column only when index 18
                                    ' names a different field; otherwise only the text is stored.
                                    If strFix(18) <> strFix(0) Then
                                        mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(strFix(18))) = mZddm
                                    End If

                                Case Else
                                    mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(strFix(0))) = c.Text.Trim
                            End Select
                    End Select
                End If
            Next

            ' Same pattern for the editable controls. A failed duplicate check returns False
            ' before anything is sent to the database, but values already written into the cached
            ' row for earlier controls stay there.
            For Each c As Control In TP.Controls()
                If c.Tag IsNot Nothing Then
                    Dim mstrField() As String = c.Tag.ToString.Split("|")
                    Select Case Microsoft.VisualBasic.Left(c.Name, 4)
                        Case "UILB"
                        Case "UITB"
                            mInsertData(IntStructure) = mstrField(0) & "〓" & c.Text.Trim
                            IntStructure = IntStructure + 1

                            If mTableName = "" Then
                                mTableName = mstrField(13)
                                mKeyName = mstrField(14)
                                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
                            End If
                            '判断是否需要对该字段数据进行唯一性检查
                            If getFieldValueBoo(mTableName, mKeyName, LinkLabelQuery.Tag.ToString, mstrField(0), c.Text.Trim, c, mstrField(15)) = False Then Exit Function
                            mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(0))) = c.Text.Trim
                        Case "UICB"
                            ' An empty text yields an empty value instead of SelectedValue.
                            Dim mCombValue As String = getComboSelectValue(c)
                            mInsertData(IntStructure) = mstrField(0) & "〓" & mCombValue
                            IntStructure = IntStructure + 1

                            If mTableName = "" Then
                                mTableName = mstrField(13)
                                mKeyName = mstrField(14)
                                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
                            End If
                            '判断是否需要对该字段数据进行唯一性检查
                            If getFieldValueBoo(mTableName, mKeyName, LinkLabelQuery.Tag.ToString, mstrField(0), mCombValue, c, mstrField(15)) = False Then Exit Function
                            ' The selected value always goes to the field column. The displayed
                            ' text goes to the column named at index 7 when index 18 equals the
                            ' field, or else to the column named at index 18.
                            If mstrField(0) = mstrField(18) Then
                                mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(0))) = mCombValue
                                mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(7))) = c.Text.Trim
                            Else
                                mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(0))) = mCombValue
                                mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(18))) = c.Text.Trim
                            End If
                        Case "UICT"
                            ' The tree value is read from the last element of the Tag, not from
                            ' the control's text; the text goes to the index 18 column.
                            Dim mTreeValue As String = mstrField(mstrField.Length - 1)
                            mInsertData(IntStructure) = mstrField(0) & "〓" & mTreeValue
                            IntStructure = IntStructure + 1

                            If mTableName = "" Then
                                mTableName = mstrField(13)
                                mKeyName = mstrField(14)
                                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
                            End If
                            '判断是否需要对该字段数据进行唯一性检查
                            If getFieldValueBoo(mTableName, mKeyName, LinkLabelQuery.Tag.ToString, mstrField(0), mTreeValue, c, mstrField(15)) = False Then Exit Function
                            mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(0))) = mTreeValue

                            mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(18))) = c.Text.Trim
                        Case "UISC"
                        Case "UICK"
                            ' Stored as Y or N, the same flag the ACTIVE checks below compare with
                            ' N.
                            Dim mCheckBoxValue As String = getCheckBoxValue(c)
                            mInsertData(IntStructure) = mstrField(0) & "〓" & mCheckBoxValue
                            IntStructure = IntStructure + 1

                            If mTableName = "" Then
                                mTableName = mstrField(13)
                                mKeyName = mstrField(14)
                                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
                            End If
                            '判断是否需要对该字段数据进行唯一性检查
                            If getFieldValueBoo(mTableName, mKeyName, LinkLabelQuery.Tag.ToString, mstrField(0), mCheckBoxValue, c, mstrField(15)) = False Then Exit Function
                            mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(0))) = mCheckBoxValue
                        Case "UIDT"
                            ' Stored as DateTimePicker.Value.ToString, whose format follows the
                            ' current culture.
                            Dim mDateTimeValue As String = getDateTimeValue(c)
                            mInsertData(IntStructure) = mstrField(0) & "〓" & mDateTimeValue
                            IntStructure = IntStructure + 1

                            If mTableName = "" Then
                                mTableName = mstrField(13)
                                mKeyName = mstrField(14)
                                mStrWhere = getNowLangValue(mKeyName) & "='" & Replace(LinkLabelQuery.Tag.ToString, "'", "''") & "'"
                            End If
                            '判断是否需要对该字段数据进行唯一性检查
                            If getFieldValueBoo(mTableName, mKeyName, LinkLabelQuery.Tag.ToString, mstrField(0), mDateTimeValue, c, mstrField(15)) = False Then Exit Function
                            mTableDataSet.Tables(0).Select(mStrWhere)(0).Item(getNowLangValue(mstrField(0))) = mDateTimeValue
                    End Select
                End If
            Next
            Dim mDs As DataSet = Nothing
            Dim mRow As System.Data.DataRow = Nothing
            If mUIID = "1.2.1.10" Then
                mStrWhere = " EVECTION_SUBSIDY_TYPE='" & Replace(DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_TYPE")).Value.ToString, "'", "''") & "' and " & _
                            "EVECTION_SUBSIDY_AREA='" & Replace(DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_AREA")).Value.ToString, "'", "''") & "' and " & _
                            "EVECTION_SUBSIDY_GRADE='" & Replace(DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_GRADE")).Value.ToString, "'", "''") & "' and  " & _
                            "EVECTION_SUBSIDY_SITE='" & Replace(sysParams(0), "'", "''") & "'"
                mDs = DBBase.AppDB.UpdateData(sysParams, mTableName, mStrWhere, mInsertData, Nothing)
                mStrWhere = getNowLangValue("EVECTION_SUBSIDY_TYPE") & "='" & Replace(DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_TYPE")).Value.ToString, "'", "''") & "' and " & _
                            getNowLangValue("EVECTION_SUBSIDY_AREA") & "='" & Replace(DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_AREA")).Value.ToString, "'", "''") & "' and " & _
                            getNowLangValue("EVECTION_SUBSIDY_GRADE") & "='" & Replace(DVData.Rows(iRow).Cells(getNowLangValue("EVECTION_SUBSIDY_GRADE")).Value.ToString, "'", "''") & "' and  " & _
                            getNowLangValue("EVECTION_SUBSIDY_SITE") & "='" & sysParams(0) & "'"
                ' mRow is the cached row just edited; its values drive the tree or grid refresh
                ' below.
                mRow = mTableDataSet.Tables(0).Select(mStrWhere)(0)
            Else
                ' Updates the record whose mKeyName column equals LinkLabelQuery.Tag.
                mDs = DBBase.AppDB.UpdateData(sysParams, mTableName, mKeyName, LinkLabelQuery.Tag.ToString, False, mInsertData, Nothing)
                mRow = mTableDataSet.Tables(0).Select(mStrWhere)(0)
            End If
            Select Case mUIID
                Case "1.2.1.1"
                    Try
                        DVData.Tag = mTableDataSet
                        If mRow(getNowLangValue("DEPARTMENT_ACTIVE")).ToString = "N" Then
                            ' Needs a selected node; without one the call throws and the branch's
                            ' Catch reports it.
                            TreeView.SelectedNode.Remove()
                        Else
                            With TreeView.SelectedNode
                                .Text = mRow(getNowLangValue("DEPARTMENT_NAME")).ToString & "(" & mRow(getNowLangValue("DEPARTMENT_CODE")).ToString & ")"
                            End With
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
                Case "1.2.6.1"
                    Try
                        If mRow(getNowLangValue("SUBJECTA_ACTIVE")).ToString = "N" Then
                            TreeView.SelectedNode.Remove()
                        Else
                            With TreeView.SelectedNode
                                .Text = mRow(getNowLangValue("SUBJECTA_NAME")).ToString & "(" & mRow(getNowLangValue("SUBJECTA_CODE")).ToString & ")"
                            End With
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
                Case "1.2.6.2"
                    Try
                        If mRow(getNowLangValue("SUBJECTF_ACTIVE")).ToString = "N" Then
                            TreeView.SelectedNode.Remove()
                        Else
                            With TreeView.SelectedNode
                                .Text = mRow(getNowLangValue("SUBJECTF_NAME")).ToString & "(" & mRow(getNowLangValue("SUBJECTF_CODE")).ToString & ")"
                            End With
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
                Case "1.2.6.3"
                    Try
                        If mRow(getNowLangValue("SUBJECTB_ACTIVE")).ToString = "N" Then
                            TreeView.SelectedNode.Remove()
                        Else
                            With TreeView.SelectedNode
                                .Text = mRow(getNowLangValue("SUBJECTB_NAME")).ToString & "(" & mRow(getNowLangValue("SUBJECTB_CODE")).ToString & ")"
                            End With
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
                Case "1.2.1.3"
                    Try
                        If mRow(getNowLangValue("PROJECT_ACTIVE")).ToString = "N" Then
                            TreeView.SelectedNode.Remove()
                        Else
                            With TreeView.SelectedNode
                                .Text = mRow(getNowLangValue("PROJECT_NAME")).ToString & "(" & mRow(getNowLangValue("PROJECT_CODE")).ToString & ")"
                            End With
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
                Case "1.2.1.6"
                    Try
                        If mRow(getNowLangValue("HEADSHIP_ACTIVE")).ToString = "N" Then
                            TreeView.SelectedNode.Remove()
                        Else
                            With TreeView.SelectedNode
                                .Text = mRow(getNowLangValue("HEADSHIP_NAME")).ToString & "(" & mRow(getNowLangValue("HEADSHIP_CODE")).ToString & ")"
                            End With
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
                Case Else
                    Try
                        ' Rebinding to the DefaultView shows the edited values; the current cell
                        ' then moves to column 2 of the edited row when that column is visible.
                        DVData.Tag = mTableDataSet
                        DVData.DataSource = mTableDataSet.Tables(0).DefaultView
                        If DVData.Rows(iRow).Cells(2).Visible Then
                            DVData.CurrentCell = DVData.Rows(iRow).Cells(2)
                        End If
                    Catch ex As Exception
                        ShowStandardError(ex, "处理修改数据")
                    End Try
            End Select

            Add_Modify_Data = True
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Maps a field name to its column name in the current language. Each call lowercases
    ''' mFLangValue in place and reads it as alternating name|value entries, then returns the entry
    ''' after the first case-insensitive match, so results come back in lower case. Example:
    ''' mFLangValue dept_code|部门编号 and DEPT_CODE give 部门编号. With no match, an empty mapping, or a
    ''' match on the last entry, the input comes back unchanged; in the last case the index + 1
    ''' throws and the Catch swallows it.
    ''' </summary>
    Public Function getNowLangValue(ByVal strFiled As String) As String
        Dim NowIndex As Integer
        Dim mLangValue As String = ""
        mFLangValue = mFLangValue.ToLower()
        Try
            ' Array.IndexOf matches any position, so a name equal to a value entry returns the
            ' entry after that value.
            NowIndex = Array.IndexOf(mFLangValue.Split("|"), strFiled.ToLower)
            If NowIndex > -1 Then
                mLangValue = mFLangValue.Split("|")(NowIndex + 1)
            End If
        Catch ex As Exception

        End Try
        If mLangValue = "" Then mLangValue = strFiled
        Return mLangValue
    End Function

    ''' <summary>
    ''' Same lookup and fallback as getNowLangValue, statement for statement.
    ''' </summary>
    Public Function getNowLangName(ByVal strFiled As String) As String
        Dim NowIndex As Integer
        Dim mLangValue As String = ""
        mFLangValue = mFLangValue.ToLower()
        Try
            NowIndex = Array.IndexOf(mFLangValue.Split("|"), strFiled.ToLower)
            If NowIndex > -1 Then
                mLangValue = mFLangValue.Split("|")(NowIndex + 1)
            End If
        Catch ex As Exception

        End Try
        If mLangValue = "" Then mLangValue = strFiled
        Return mLangValue
    End Function

    ''' <summary>
    ''' Duplicate check for one field: when YN is N, it looks for another row of Table with the same
    ''' Field value but a different Key value. Example: Table T, Key ID, KeyValue 7, Field CODE and
    ''' FieldValue A'1 give select ID from T where CODE='A''1' and ID&lt;&gt;'7'. Returns False and
    ''' flags s through ErrorProvider1 when such a row exists; any other YN, or an exception, leaves
    ''' it True.
    ''' </summary>
    Private Function getFieldValueBoo(ByVal Table As String, ByVal Key As String, ByVal KeyValue As String, ByVal Field As String, _
                                      ByVal FieldValue As String, ByVal s As Control, ByVal YN As String) As Boolean
        Dim mDs As System.Data.DataSet
        Dim mStrSql As String
        getFieldValueBoo = True
        Try
            '判断是否需要对该值进行唯一性判断
            If YN.ToUpper = "N" Then
                ' Table, Key and Field are the raw names from the metadata, not the displayed
                ' names from getNowLangValue; only the two values get their quotes doubled.
                mStrSql = "select " & Key & " from " & Table & " where " & Field & "='" & Replace(FieldValue, "'", "''") & "' and " & Key & "<>'" & Replace(KeyValue, "'", "''") & "'"
                mDs = DBBase.AppDB.getDataSet(sysParams, mStrSql, G_WS)
                If mDs.Tables(0).Rows.Count > 0 Then
                    ErrorProvider1.SetError(s, "该数值已经存在且不能重复输入，请修改后重试！")
                    getFieldValueBoo = False
                    Exit Function
                Else
                    ' Clears any earlier duplicate message on the control once the value passes.
                    ErrorProvider1.SetError(s, "")
                End If
            End If
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try

    End Function
    Private Function getDateTimeValue(ByVal Dat As DateTimePicker) As String
        getDateTimeValue = Dat.Value.ToString
    End Function

    ''' <summary>
    ''' A non-blank text needs an item to be selected, because SelectedValue is read directly.
    ''' </summary>
    Private Function getComboSelectValue(ByVal Com As ComboBox) As String
        If Com.Text.Trim = "" Then
            getComboSelectValue = ""
        Else
            getComboSelectValue = Com.SelectedValue.ToString
        End If
    End Function

    Private Function getCheckBoxValue(ByVal CBox As CheckBox) As String
        getCheckBoxValue = ""
        If CBox.Checked Then
            getCheckBoxValue = "Y"
        Else
            getCheckBoxValue = "N"
        End If
    End Function

    Private Sub TBModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBModify.Click
        ' Does nothing while the grid is empty.
        If DVData.RowCount = 0 Then Exit Sub

        ' A checked button means editing is on; unchecking hides Panel3 and sets its tag to -1.
        ' Otherwise, unless Panel3.Tag is already 2, the list is rebuilt with makeDataList(2) and
        ' the tree click handler runs with Nothing for both arguments.
        If TBModify.Checked Then
            TBModify.Checked = False

            Panel3.Visible = TBModify.Checked
            Panel3.Tag = "-1"

        Else
            If Panel3.Tag.ToString = "2" Then Exit Sub

            makeDataList(2)

            TreeView_NodeMouseClick(Nothing, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Handles LinkLabelQuery, whose Tag holds the key of the record being edited. After
    ''' confirmation, DoEvents processes pending messages before the work starts, and check_Data
    ''' must pass before the link is disabled and the update runs. Tree screens pass row 0 and then
    ''' call startRunBG; grid screens pass the current row. The result of Add_Modify_Data is not
    ''' checked, and the link is not re-enabled in this method.
    ''' </summary>
    Private Sub LinkLabelMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelQuery.Click
        If MsgBox("您确定要修改这条数据吗？", (MsgBoxStyle.YesNo + MsgBoxStyle.Information), "系统提示") = MsgBoxResult.Yes Then
            Application.DoEvents()

            Try
                If check_Data(TableLayoutPanel3) Then
                    LinkLabelQuery.Enabled = False
                    If mType = "tree" Then
                        Add_Modify_Data(TableLayoutPanel3, 0)
                        startRunBG()
                    Else
                        Add_Modify_Data(TableLayoutPanel3, DVData.CurrentCell.RowIndex)
                    End If

                End If
            Catch ex As Exception
                ShowStandardError(ex, "")
            End Try
        End If
    End Sub

End Class
