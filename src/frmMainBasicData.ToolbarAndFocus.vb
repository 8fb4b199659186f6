Imports DBBase

Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent




#Region " 删除数据 "
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBDel.Click
        Dim ds As DataSet
        Dim i As Integer
        Dim GET_DEL_TABLE As String
        Dim GET_DEL_TABLE_FIELD As String
        Dim GET_DEL_TABLE_BOO As String
        Dim drLoop As DataRow
        Dim strCKValue As String
        Dim _mStr As String
        Dim _mRowIndex As Integer
        ' An empty grid is a no-op in every mode, including tree mode.
        If DVData.RowCount = 0 Then Exit Sub
        Try

            If mUIID = "1.10.2" Then
            ElseIf mUIID = "1.1.1.3" Then
                ' The role in the current row is compared in upper case, so "admin" or "BaseUser"
                ' is refused just like "ADMIN" and "BASEUSER".
                If DVData.Rows(DVData.CurrentCell.RowIndex).Cells(getNowLangValue("ROLE_ID")).Value.ToString.ToUpper = "ADMIN" Or _
                         DVData.Rows(DVData.CurrentCell.RowIndex).Cells(getNowLangValue("ROLE_ID")).Value.ToString.ToUpper = "BASEUSER" Then
                    MsgBox("此角色不能被删除！", MsgBoxStyle.Information, "系统提示")
                    Exit Sub
                End If
            End If

            ' When mBooDel is False, screen "1.4.1" is handled entirely here and exits. The other
            ' listed ids and all remaining screens fall through to the TB_DEL-driven delete below.
            If Not mBooDel Then
                Select Case mUIID

                    Case "1.4.1"

                        If MsgBox("请确定要删除所选择的模板吗？本次删除将删除模板及下面的所有版本且不能恢复！", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "系统提示") = MsgBoxResult.Yes Then

                            ' The form id has its single quotes doubled so it can sit inside the
                            ' literals of the four statements that follow.
                            Dim _str As String = DVData.Rows(DVData.CurrentCell.RowIndex).Cells(getNowLangValue("FORM_ID")).Value.ToString.Replace("'", "''")
                            Dim _strSql As String = ""
                            _strSql = "delete TFORM where FORM_ID='" & _str & "'"
                            ' The template row, its versions, its fees and its audit types are
                            ' each deleted with a separate call, keyed on the same id. The grid is
                            ' then reloaded through ButtonRefresh_Click rather than by removing
                            ' the row locally.
                            AppDB.getDataSet(sysParams, _strSql, G_WS)

                            _strSql = "delete TFORM_VERSION where FORMV_FORM_ID='" & _str & "'"
                            AppDB.getDataSet(sysParams, _strSql, G_WS)


                            _strSql = "delete  TTEMPLATE_FEE where TEMPLATE_FEE_TEMPLATE='" & _str & "'"
                            AppDB.getDataSet(sysParams, _strSql, G_WS)

                            _strSql = "delete  TTEMPLATE_AUDIT_TYPE where TEMPLATEA_TEMPLATE='" & _str & "'"
                            AppDB.getDataSet(sysParams, _strSql, G_WS)

                            Call ButtonRefresh_Click(Nothing, Nothing)
                        End If
                        Exit Sub
                    Case "1.4.2", "1.12.1.4", "1.12.1.7"

                End Select
            End If

            ' In grid mode the edit panel Panel3 is closed and the New, Modify and Query toggles
            ' are unchecked before anything is deleted.
            If Not Panel1.Visible Then
                If Panel3.Visible Then
                    Panel3.Visible = False
                    If TBNew.Checked Then TBNew.Checked = False
                    If TBModify.Checked Then TBModify.Checked = False
                    If TBQuery.Checked Then TBQuery.Checked = False
                End If
            End If


            ' TB_DEL holds the delete configuration per screen. BD_TABLE and BD_FIELD are taken
            ' from the first row only, while every row contributes its BD_SQL. For example, two
            ' rows holding "S1" and "S2" give "S1|S2|".
            GET_DEL_TABLE_BOO = "SELECT BD_SQL, BD_TABLE, BD_FIELD FROM TB_DEL where BD_UIID='" & mUIID & "'"
            ds = AppDB.getDataSet(sysParams, GET_DEL_TABLE_BOO, G_WS)
            GET_DEL_TABLE = ""
            GET_DEL_TABLE_FIELD = ""
            GET_DEL_TABLE_BOO = ""
            ' With no TB_DEL rows the statement list and key field stay empty, so the generic path
            ' below executes nothing.
            If ds.Tables(0).Rows.Count > 0 Then
                GET_DEL_TABLE = ds.Tables(0).Rows(0)("BD_TABLE").ToString
                GET_DEL_TABLE_FIELD = ds.Tables(0).Rows(0)("BD_FIELD").ToString
                For Each drLoop In ds.Tables(0).Rows
                    GET_DEL_TABLE_BOO &= drLoop("BD_SQL").ToString & "|"
                Next
            End If

            ' The current row is captured before the confirmation dialog, and that index is used
            ' for the single-row delete.
            _mRowIndex = DVData.CurrentCell.RowIndex
            If DVData.Rows.Count > 0 Then
                If MsgBox("您确定要删除所选的数据吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "系统提示") = MsgBoxResult.Yes Then
                    If Panel1.Visible Then

                        ' Only leaf nodes can be deleted; a node with children shows a message and
                        ' leaves both the tree and the database unchanged.
                        If TreeView.SelectedNode.Nodes.Count = 0 Then

                            ' The node Tag is expected to hold at least two '|' separated parts;
                            ' the second part is the key value.
                            strCKValue = TreeView.SelectedNode.Tag.ToString

                            ' Every $G_DEL_VALUE placeholder is replaced with the escaped key. The
                            ' '|' separators are then removed, so all configured statements are
                            ' joined into one string and run in a single ExecuteSql call.
                            GET_DEL_TABLE_BOO = GET_DEL_TABLE_BOO.Replace("$G_DEL_VALUE", strCKValue.Split("|")(1).Replace("'", "''")).Replace("|", "")

                            AppDB.ExecuteSql(sysParams, GET_DEL_TABLE_BOO)

                            TreeView.SelectedNode.Remove()
                        Else
                            MsgBox("下面还有子项目，不能删除，请先删除子项！", MsgBoxStyle.Information, "系统提示")

                        End If
                    Else
                        If Not TBCheck.Checked Then
                            Select Case mUIID
                                Case "1.2.1.10"
                                    ' The subsidy row is identified by its type, area and grade
                                    ' cells plus the site in sysParams(0). Each cell value has its
                                    ' quotes doubled.
                                    Dim deleteSQL As String = "delete from TEVECTION_SUBSIDY where EVECTION_SUBSIDY_TYPE='" & DVData.Rows(_mRowIndex).Cells(getNowLangValue("EVECTION_SUBSIDY_TYPE")).Value.ToString.Replace("'", "''") & "' and EVECTION_SUBSIDY_AREA='" & DVData.Rows(_mRowIndex).Cells(getNowLangValue("EVECTION_SUBSIDY_AREA")).Value.ToString.Replace("'", "''") & "' and EVECTION_SUBSIDY_GRADE='" & DVData.Rows(_mRowIndex).Cells(getNowLangValue("EVECTION_SUBSIDY_GRADE")).Value.ToString.Replace("'", "''") & "' and  EVECTION_SUBSIDY_SITE='" & sysParams(0) & "'"
                                    AppDB.ExecuteSql(sysParams, deleteSQL)
                                Case Else
                                    ' The key is read from the grid column whose header is the
                                    ' current-language name of BD_FIELD. Each statement is passed
                                    ' through getGdimValue with that key before it runs.
                                    _mStr = DVData.Rows(_mRowIndex).Cells(getNowLangValue(GET_DEL_TABLE_FIELD)).Value.ToString
                                    For Each _str As String In GET_DEL_TABLE_BOO.Split("|")
                                        If _str.Trim <> "" Then
                                            getGdimValue(_str, "", _mStr)
                                            AppDB.ExecuteSql(sysParams, _str)
                                        End If
                                    Next
                            End Select
                            ' The row leaves the grid only after its statements have run without
                            ' throwing; a failure jumps to the outer Catch and keeps the row.
                            DVData.Rows.RemoveAt(_mRowIndex)
                            ' Focus goes to the first visible column of the row above the deleted
                            ' one. For example, deleting row 5 selects row 4. Exceptions here are
                            ' swallowed, so repositioning never undoes or reports the delete.
                            Try
                                If DVData.RowCount > 0 Then
                                    Dim _mFirstVisibleCol As Integer = 0
                                    For iCol As Integer = 0 To (DVData.ColumnCount - 1)
                                        If DVData.Rows(0).Cells(iCol).Visible Then
                                            _mFirstVisibleCol = iCol
                                            Exit For
                                        End If
                                    Next
                                    If _mFirstVisibleCol > 0 Then DVData.CurrentCell = DVData.Rows((_mRowIndex - 1)).Cells(_mFirstVisibleCol)
                                End If
                            Catch ex As Exception

                            End Try
                        Else
                            ' The loop walks backwards so that RemoveAt(i) only shifts rows that
                            ' have already been visited.
                            For i = (DVData.Rows.Count - 1) To 0 Step -1

                                ' Column 0 is the check column. A ticked cell reads "True" or "-1"
                                ' depending on how its value was stored.
                                If DVData.Rows(i).Cells(0).Value.ToString = "True" Or DVData.Rows(i).Cells(0).Value.ToString = "-1" Then
                                    Select Case mUIID
                                        Case "1.2.1.10"
                                            Dim deleteSQL As String = "delete from TEVECTION_SUBSIDY where EVECTION_SUBSIDY_TYPE='" & DVData.Rows(i).Cells(getNowLangValue("EVECTION_SUBSIDY_TYPE")).Value.ToString.Replace("'", "''") & "' and EVECTION_SUBSIDY_AREA='" & DVData.Rows(i).Cells(getNowLangValue("EVECTION_SUBSIDY_AREA")).Value.ToString.Replace("'", "''") & "' and EVECTION_SUBSIDY_GRADE='" & DVData.Rows(i).Cells(getNowLangValue("EVECTION_SUBSIDY_GRADE")).Value.ToString.Replace("'", "''") & "' and  EVECTION_SUBSIDY_SITE='" & sysParams(0) & "'"
                                            AppDB.ExecuteSql(sysParams, deleteSQL)
                                        Case Else
                                            _mStr = DVData.Rows(i).Cells(getNowLangValue(GET_DEL_TABLE_FIELD)).Value.ToString
                                            For Each _str As String In GET_DEL_TABLE_BOO.Split("|")
                                                If _str.Trim <> "" Then
                                                    getGdimValue(_str, "", _mStr)
                                                    AppDB.ExecuteSql(sysParams, _str)
                                                End If
                                            Next
                                    End Select
                                    DVData.Rows.RemoveAt(i)
                                    ' Because the loop descends, _mRowIndex ends as the lowest
                                    ' deleted index. Focus then moves to the row just above it.
                                    _mRowIndex = i
                                End If
                            Next
                            Try
                                If DVData.RowCount > 0 Then
                                    Dim _mFirstVisibleCol As Integer = 0
                                    For iCol As Integer = 0 To (DVData.ColumnCount - 1)
                                        If DVData.Rows(0).Cells(iCol).Visible Then
                                            _mFirstVisibleCol = iCol
                                            Exit For
                                        End If
                                    Next
                                    If _mFirstVisibleCol > 0 Then DVData.CurrentCell = DVData.Rows((_mRowIndex - 1)).Cells(_mFirstVisibleCol)
                                End If
                            Catch ex As Exception

                            End Try
                            TBCheck.Checked = False
                            ' After a batch delete, check mode is switched off and the check
                            ' column at index 0 is dropped from the grid.
                            DVData.Columns.RemoveAt(0)
                        End If

                    End If
                End If
            End If


        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try

    End Sub
#End Region

#Region "查询时候的焦点显示"

    ''' <summary>
    ''' Focus highlighting for query inputs: a control turns pale yellow on focus and white on
    ''' leaving. Each handler only assigns the colour when it differs from the current one.
    ''' </summary>
    Private Sub TextBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As TextBox = DirectCast(sender, TextBox)
        If tb.BackColor <> Color.FromArgb(255, 243, 156) Then
            tb.BackColor = Color.FromArgb(255, 243, 156)
        End If

    End Sub
    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As TextBox = DirectCast(sender, TextBox)
        If tb.BackColor <> Color.White Then
            tb.BackColor = Color.White
        End If

    End Sub
    Private Sub ComboBox_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As ComboBox = DirectCast(sender, ComboBox)

        If tb.BackColor <> Color.FromArgb(255, 243, 156) Then
            tb.BackColor = Color.FromArgb(255, 243, 156)
        End If

    End Sub


    Private Sub ComboBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As ComboBox = DirectCast(sender, ComboBox)
        If tb.BackColor <> Color.White Then
            tb.BackColor = Color.White
        End If

    End Sub

    Private Sub ComboTree_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As ComboBoxTreeView = DirectCast(sender, ComboBoxTreeView)

        If tb.BackColor <> Color.FromArgb(255, 243, 156) Then
            tb.BackColor = Color.FromArgb(255, 243, 156)
        End If

    End Sub


    Private Sub ComboTree_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As ComboBoxTreeView = DirectCast(sender, ComboBoxTreeView)
        If tb.BackColor <> Color.White Then
            tb.BackColor = Color.White
        End If

    End Sub


    Private Sub SuperCombo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As PowerComboBox = DirectCast(sender, PowerComboBox)

        If tb.BackColor <> Color.FromArgb(255, 243, 156) Then
            tb.BackColor = Color.FromArgb(255, 243, 156)
        End If

    End Sub


    Private Sub SuperCombo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim tb As PowerComboBox = DirectCast(sender, PowerComboBox)
        If tb.BackColor <> Color.White Then
            tb.BackColor = Color.White
        End If

    End Sub

#End Region

#Region "新增数据"
    ''' <summary>
    ''' Clicking a checked New button closes the edit panel and marks Panel3.Tag "-1". Otherwise
    ''' makeDataList(1) builds the entry panel, unless Panel3.Tag is already "1".
    ''' </summary>
    Private Sub TBNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TBNew.Click

        If TBNew.Checked Then
            TBNew.Checked = False
            Panel3.Visible = TBNew.Checked
            Panel3.Tag = "-1"
        Else
            If Not Panel3.Tag.ToString = "1" Then
                Call makeDataList(1)
            End If

        End If


    End Sub

    ''' <summary>
    ''' The link is disabled while check_Data validates TableLayoutPanel3 and Add_NEW_Data saves it.
    ''' Because errors are caught, it is re-enabled even when validation or saving throws.
    ''' </summary>
    Private Sub LinkLabelNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelMod.Click
        LinkLabelMod.Enabled = False
        Try
            If check_Data(TableLayoutPanel3) Then
                Call Add_NEW_Data(TableLayoutPanel3)
            End If
        Catch ex As Exception
            ShowStandardError(ex, "")
        End Try
        LinkLabelMod.Enabled = True
    End Sub

#End Region

#Region "Timer事件"
    ''' <summary>
    ''' The timer turns itself off first, so each enable produces one tick. getDataLoad starts the
    ''' TB_LOAD_DATA load before the grid is put into check mode.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        getDataLoad()
        Try

            Dim _strSql As String
            Dim rowInt As Integer
            Dim ds As DataSet


            If booType Then
                If mUIID = "1.12.1.1" Then
                    If mSpecial = "RESUBMIT" Then
                        ' TBCheck_Click is called before column 0 is written. Width 36 is applied
                        ' only if TBCheck ends up checked.
                        Call TBCheck_Click(Nothing, Nothing)
                        If TBCheck.Checked Then DVData.Columns(0).Width = 36

                        ' RESUBMIT reads the objects of catalog RESUBMIT assigned to role booID.
                        ' Rows whose USER_ID cell matches ROLEO_OBJECT are marked.
                        _strSql = "SELECT ROLEO_OBJECT FROM  TROLE_OBJ where ROLEO_OBJECT_CATALOG='RESUBMIT' and ROLEO_ROLE='" & booID.Replace("'", "''") & "'"
                        ds = AppDB.getDataSet(sysParams, _strSql, G_WS)

                        If ds.Tables(0).Rows.Count > 0 Then
                            For rowInt = 0 To DVData.RowCount - 1
                                If ds.Tables(0).Select("ROLEO_OBJECT='" & DVData.Rows(rowInt).Cells(getNowLangValue("USER_ID")).Value.ToString.Replace("'", "''") & "'").Length > 0 Then
                                    DVData.Rows(rowInt).Cells(0).Value = True
                                    DVData.Rows(rowInt).DefaultCellStyle.BackColor = Color.Yellow
                                End If
                            Next
                        End If

                    ElseIf mSpecial = "Bill_Union" Then
                        Call TBCheck_Click(Nothing, Nothing)
                        If TBCheck.Checked Then DVData.Columns(0).Width = 36


                        ' Bill_Union filters on the role in sysParams(1) and on booID as
                        ' ROLEO_OBJECT_MUL.
                        _strSql = "SELECT ROLEO_OBJECT FROM  TROLE_OBJ where ROLEO_OBJECT_CATALOG='Bill_Union' and ROLEO_ROLE='" & sysParams(1) & "' and ROLEO_OBJECT_MUL='" & booID.Replace("'", "''") & "'"
                        ds = AppDB.getDataSet(sysParams, _strSql, G_WS)

                        If ds.Tables(0).Rows.Count > 0 Then
                            For rowInt = 0 To DVData.RowCount - 1
                                If ds.Tables(0).Select("ROLEO_OBJECT='" & DVData.Rows(rowInt).Cells(getNowLangValue("USER_ID")).Value.ToString & "'").Length > 0 Then
                                    DVData.Rows(rowInt).Cells(0).Value = True
                                    DVData.Rows(rowInt).DefaultCellStyle.BackColor = Color.Yellow
                                End If
                            Next
                        End If

                    ElseIf mSpecial = "BIIIC_USER" Then


                    ElseIf mSpecial <> "CHOOSE_REUSER" Then
                        Call TBCheck_Click(Nothing, Nothing)
                        If TBCheck.Checked Then DVData.Columns(0).Width = 36

                        ' For any other mode except BIIIC_USER and CHOOSE_REUSER, the users
                        ' already in role booID are pre-ticked.
                        _strSql = "SELECT  ROLEU_USER  FROM  TROLE_USER where ROLEU_ROLE ='" & booID.Replace("'", "''") & "'"
                        ds = AppDB.getDataSet(sysParams, _strSql, G_WS)

                        If ds.Tables(0).Rows.Count > 0 Then
                            For rowInt = 0 To DVData.RowCount - 1
                                If ds.Tables(0).Select("ROLEU_USER='" & DVData.Rows(rowInt).Cells(getNowLangValue("USER_ID")).Value.ToString & "'").Length > 0 Then
                                    DVData.Rows(rowInt).Cells(0).Value = True
                                    DVData.Rows(rowInt).DefaultCellStyle.BackColor = Color.Yellow
                                End If
                            Next
                        End If
                    End If

                End If
            End If
            ' These check-mode triggers run after the membership marking and independently of
            ' booType: one on mSpecial, one on mUIID.
            Select Case mSpecial
                Case "1.9.11.1", "1.9.11.3"
                    Call TBCheck_Click(Nothing, Nothing)
                    If TBCheck.Checked Then DVData.Columns(0).Width = 36

            End Select

            Select Case mUIID
                Case "1.9.11.4", "1.9.13.2", "1.9.13.3", "GCCL"
                    Call TBCheck_Click(Nothing, Nothing)
                    If TBCheck.Checked Then DVData.Columns(0).Width = 36
            End Select

            ' A non-empty mOpenUiid forces TBCheck to checked before TBCheck_Click runs.
            If mOpenUiid <> "" Then
                TBCheck.Checked = True
                Call TBCheck_Click(Nothing, Nothing)
                If TBCheck.Checked Then DVData.Columns(0).Width = 36
            End If
        Catch ex As Exception
            ShowStandardError(ex, "Timer1_Tick")
        End Try

    End Sub
#End Region

    Private Sub setUI()
        Select Case mUIID
            Case "1.12.3.5"
                TBCheck.Visible = False
            Case "1.10.2"
                ToolStripSeparator6.Visible = TBDel.Visible

            Case "1.2.5.3"
                TBNew.Visible = False
                TBModify.Visible = False
                TBDel.Visible = False

            Case "1.12.1.1"
                If booType Then
                    TBNew.Visible = False
                    TBModify.Visible = False
                    TBDel.Visible = False
                    ToolStripSeparator6.Visible = False
                    If mSpecial <> "CHOOSE_REUSER" Then TBCheck.Visible = True
                End If
            Case "1.2.6.1", "1.2.6.2", "1.2.6.3", "otherBF0001"

        End Select

        ' Timer1_Tick's mOpenUiid branch depends on this field, so a tick that runs after setUI no
        ' longer takes it.
        If mOpenUiid <> "" Then mOpenUiid = ""
    End Sub

#Region "自动调整大小"
    Private Sub TestToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The edit panel follows the toolbar width, and the layout inside it is kept 10 pixels
        ' narrower.
        Panel3.Width = ToolStrip1.Width
        TableLayoutPanel3.Width = Panel3.Width - 10

    End Sub
#End Region

#Region "特殊配置修改"
    ''' <summary>
    ''' Looks up the BLD_XML configuration for the current screen through DatabaseBackDo. The
    ''' request is tagged "getTB_LOAD_DATA" and carries this form.
    ''' </summary>
    Private Sub getDataLoad()
        Dim _strSql As String
        _strSql = "SELECT BLD_XML FROM TB_LOAD_DATA where BLD_UIID='" & mUIID & "'"
        Dim mStartRun As New DatabaseBackDo
        mStartRun.mType = "getTB_LOAD_DATA"
        mStartRun.mForm = Me
        ' mSql and mTable each carry a single entry followed by '|'.
        mStartRun.mSql = _strSql & "|"
        mStartRun.mTable = "TB_LOAD_DATA|"
        mStartRun.startRunBGSearch()
    End Sub

#End Region


End Class
