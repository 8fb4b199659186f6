Imports System.ComponentModel
Imports ICSharpCode.TextEditor.Document
Imports System.Data.OleDb
Imports DBBase
Imports SpreadsheetGear
Imports Office2007Renderer
Imports RichTextBoxLinks
Imports System.Web


Partial Public Class frmMainBasicData
    Inherits WeifenLuo.WinFormsUI.DockContent

#Region "部门员工下拉框"
    ''' <summary>
    ''' Loads and displays this form's grid data. startRunBG resets the field-layout strings and
    ''' starts m_AsyncWorker. On the worker thread, getBackData builds the SELECT from getTSQL, the
    ''' role filter and getSpecial. RunWorkerCompleted then binds the result in ShowDataView,
    ''' formats the grid and hides repeated bill rows through delReBill. iniBackGround must attach
    ''' the worker handlers before startRunBG is first called. The tree and check-box handlers at
    ''' the top fill the edit panel from a node's tag or rebuild the tree for the current screen.
    ''' </summary>
    Private Sub TreeView_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView.NodeMouseClick
        If Me.ToolStrip1.Visible = False Then
            Me.ToolStrip1.Visible = True
            Application.DoEvents()
        End If
        Dim mTag As String
        Try
            mTag = ""
            ' When called with e as Nothing, the currently selected node is used instead of the
            ' clicked one.
            If Not e Is Nothing Then
                mTag = e.Node.Tag.ToString
            Else
                mTag = Me.TreeView.SelectedNode.Tag.ToString
            End If
            ' In new mode the panel is filled but the form stays in new mode; otherwise it
            ' switches to modify mode. A tag with fewer than two "|" fields throws, and the empty
            ' Catch ignores it.
            If TBNew.Checked = True Then
                getModifyValue(Me.TableLayoutPanel3, mTag.Split("|"c)(1))
            Else
                Me.TBNew.Checked = False
                Me.TBModify.Checked = True
                getModifyValue(Me.TableLayoutPanel3, mTag.Split("|"c)(1))
                Me.LinkLabelQuery.Enabled = True
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CheckBoxActive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxActive.CheckedChanged
        ' Only these five screen IDs rebuild a tree; any other mUIID ignores the check box.
        Select Case mUIID
            Case "1.2.1.1"
                get_DeptTree()
            Case "1.2.1.3"
                get_ProjectTree()
            Case "1.2.1.6"
                get_HeadshipTree()
            Case "1.2.6.3"
                get_BudgetTree()
            Case "1.2.6.2"
                get_FeeTree()
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Call this once. Each extra call attaches the handlers again, so DoWork and
    ''' RunWorkerCompleted would each run once per attachment.
    ''' </summary>
    Public Sub iniBackGround()
        m_AsyncWorker.WorkerReportsProgress = True
        m_AsyncWorker.WorkerSupportsCancellation = True
        AddHandler m_AsyncWorker.RunWorkerCompleted, AddressOf bwAsync_RunWorkerCompleted
        AddHandler m_AsyncWorker.DoWork, AddressOf bwAsync_DoWork
    End Sub
    ''' <summary>
    ''' Runs off the UI thread. Any UI work reached from here, such as in getSpecial, has to go
    ''' through Invoke.
    ''' </summary>
    Private Sub bwAsync_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim worker As BackgroundWorker = TryCast(sender, BackgroundWorker)
        ' 从子线程中获取数据.
        e.Result = getBackData()
        worker.ReportProgress(100)
    End Sub

    Private Sub bwAsync_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If Not (e.Error Is Nothing) Then
            MessageBox.Show(e.Error.Message)
            Exit Sub
        End If
        If e.Cancelled Then
            Exit Sub
        End If
        Try

            ' For screen 1.4.1 the result is never bound to the grid.
            Select Case mUIID '1.4.1禁止分页
                Case "1.4.1"
                Case Else
                    If Not (e.Result Is Nothing) Then ShowDataView(CType(e.Result, System.Data.DataSet))
            End Select
            ' In modify mode the grid keeps its data, and the formatting and summing below are
            ' skipped.
            If TBModify.Checked Then Exit Sub
            iniValueComon()
            mBooSize = True
            Me.set_ColOther()
            getDataSum()
            Me.set_ColWidth()
            Me.set_RowFormat()
            setUI()
            PictureBox2.Visible = False
            ' Runs last, after the grid is bound and formatted, because it reads and hides rows
            ' that are already shown.
            delReBill()
        Catch ex As Exception
            ShowStandardError(ex, "bwAsync_RunWorkerCompleted")
        End Try
        Application.DoEvents()
    End Sub
    Private Sub delReBill()
        Try
            Select Case mUIID
                Case "1.12.3.5", "1.12.3.3", "1.10.2", "1.9.11.1", "1.9.11.4"
                    serReRowVisual("BILL_NO")
                Case "1.2.1.31"
                    serReRowVisual("单据号")
                Case "1.9.13.4"
                    For zI As Integer = 0 To Me.DVData.RowCount - 1
                        ' Only the exact text "0.00" matches, so a value shown as "0" or "0.000"
                        ' stays visible.
                        If Me.DVData.Rows(zI).Cells("借方金额").Value.ToString = "0.00" Then
                            Me.DVData.Rows(zI).Cells("借方金额").Style.ForeColor = Color.Transparent
                        End If
                        If Me.DVData.Rows(zI).Cells("贷方金额").Value.ToString = "0.00" Then
                            Me.DVData.Rows(zI).Cells("贷方金额").Style.ForeColor = Color.Transparent
                        End If

                    Next
            End Select


        Catch ex As Exception

        End Try
    End Sub
    Private Sub serReRowVisual(ByVal sFiled As String)
        Try
            ' getNowLangValue maps the field to its shown column name. If that column is not in
            ' the grid, nothing is hidden.
            If Me.DVData.Columns(getNowLangValue(sFiled)) Is Nothing Then Exit Sub
            For zI As Integer = 0 To Me.DVData.RowCount - 1
                ' Rows are hidden as the loop runs, and getReBillNo counts only visible cells. For
                ' values A, A, B, row 0 sees two A's and is hidden, then row 1 sees only itself
                ' and stays, so the last copy of each value survives.
                If getReBillNo(Me.DVData.Rows(zI).Cells(getNowLangValue(sFiled)).Value.ToString, sFiled) Then
                    Try
                        ' A bound grid throws when the row at the currency manager's position is
                        ' made invisible. The inner Catch leaves that row shown and moves on.
                        Me.DVData.Rows(zI).Visible = False
                    Catch ex As Exception

                    End Try

                End If
            Next
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Returns True once a second visible row with the same value is found; it returns False on no
    ''' match, one match or any exception.
    ''' </summary>
    Private Function getReBillNo(ByVal sBill_No As String, ByVal sFiled As String) As Boolean
        getReBillNo = False
        Dim zPos As Integer = 0
        Try
            For zI As Integer = 0 To Me.DVData.RowCount - 1
                ' A cell reports not visible when its row or column is hidden, so hidden rows are
                ' not counted.
                If Me.DVData.Rows(zI).Cells(getNowLangValue(sFiled)).Visible Then
                    If Me.DVData.Rows(zI).Cells(getNowLangValue(sFiled)).Value.ToString = sBill_No Then
                        zPos += 1
                        If zPos > 1 Then getReBillNo = True : Exit For
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Function
    Public Sub startRunBG()
        iniUIValue()
        Application.DoEvents()
        ' When a load is already running, this only requests cancellation and does not queue
        ' another run, so this refresh request is dropped.
        If m_AsyncWorker.IsBusy <> True Then
            m_AsyncWorker.RunWorkerAsync()
        Else
            m_AsyncWorker.CancelAsync()
        End If
    End Sub
    ''' <summary>
    ''' Cleared before each load so that layout values from the previous screen or query do not
    ''' carry over.
    ''' </summary>
    Private Sub iniUIValue()
        mFLang = ""
        mFLangValue = ""
        mFType = ""
        mFVisual = ""
        mFWidth = ""
        mFBackColor = ""
        mFForeColor = ""
        mFBold = ""
        mFormat = ""
    End Sub

    Public Function getBackData() As System.Data.DataSet
        getBackData = Nothing
        Try
            Dim ds As System.Data.DataSet, mSql As String, mRole As String, mSqlUnion As String
            ds = Nothing
            mSql = getTSQL(mUIID, ds)
            '获取SQL的头部
            Dim sTopClause As String
            sTopClause = "" '获取Sql的行数量
            ' For example, a DataShowCount of 500 produces "select  top (500) ...". A value of
            ' zero or less leaves the row count unlimited.
            If My.Settings.DataShowCount > 0 Then sTopClause = " top (" & My.Settings.DataShowCount.ToString & ") "
            getGdimValue(mSql, "", "")
            mRole = ""

            If mUIID = "1.12.1.1" And mSpecial = "CHOOSE_REUSER" Then
                mRole = getRoleobjects("RESUBMIT", "USER_ID")
            Else
                mRole = getRolesData(ds)
            End If
            getFieldLang(mUIID, mFLang, mFType, mFVisual, mFWidth, mFormat, mFBackColor, mFForeColor, mFBold, mFLangValue) '获取界面显示语言
            ' An empty field list falls back to selecting every column.
            If mFLang = "" Then mFLang = "*"
            ' Keeps everything from the first lowercase "from " onward; the original select list
            ' is replaced below by mFLang.
            mSqlUnion = Strings.Right(mSql, mSql.Length - mSql.IndexOf("from "))
            ' Splits off the ORDER BY so the filters can go before it. For example, "from T where
            ' a=1 order by b" becomes "from T where a=1 " plus the filters plus " order by b".
            ' Only the first two pieces are used.
            mSqlUnion = mSqlUnion.Replace("order ", "|")
            Dim mSqlUnions() As String
            mSqlUnions = mSqlUnion.Split("|"c)
            If mSqlUnions.Length = 1 Then
                mSqlUnion = mSqlUnions(0) & mRole & getSpecial()
            Else
                mSqlUnion = mSqlUnions(0) & mRole & getSpecial() & " order " & mSqlUnions(1)
            End If
            mSql = "select " & sTopClause & mFLang & " " & mSqlUnion
            ' The final statement is also kept in mSqlValue.
            mSqlValue = mSql
            getBackData = AppDB.getDataSet(sysParams, mSqlValue, G_WS)
        Catch ex As Exception
            ShowStandardError(ex, "getBackData 数据显示出错")
        End Try
    End Function
    Private Function getSpecial() As String
        getSpecial = ""
        ' mOpenType decides how mSpecial joins the query: "getOpenData" adds it with WHERE,
        ' "getdata" adds it with AND, and "other" adds it raw. "getAddData" adds it raw and also
        ' returns at once, skipping the per-screen rules below.
        Select Case mOpenType
            Case "getOpenData"
                getSpecial = " where " & mSpecial
            Case "getdata"
                getSpecial = " and " & mSpecial
            Case "other"
                getSpecial = mSpecial
            Case "getAddData"
                getSpecial = mSpecial
                Exit Function
        End Select
        Select Case mUIID
            Case "1.4.1" '我的收藏
                getSpecial = getSpecial & " or (FORM_CREATE_USER='" & sysParams(1) & "' and form_active='y') "
            Case "1.12.3.5", "1.9.11.1", "1.9.11.3", "1.9.13.1", "1.9.13.2"
                '1.9.11.1登帐 1.9.11.3未付款 1.12.3.5 1.9.13.1 1.9.13.2
                If G_USER_TYPE = "root" Then
                Else
                    Dim mStrs As String, mStrsArr() As String
                    mStrs = ""
                    ' HeadshipID is split on "|" and blank entries are skipped. For example,
                    ' "H1|H2" yields two TASK_HEADSHIP like clauses joined by "or", each with the
                    ' value wrapped in ▓.
                    mStrsArr = G_Main.HeadshipID.Split("|"c)
                    For zI As Integer = 0 To mStrsArr.Length - 1
                        Dim mVlaue As String
                        mVlaue = mStrsArr(zI)
                        If mVlaue.Trim <> "" Then
                            mStrs = mStrs & " TASK_HEADSHIP like '%▓" & mVlaue & "▓%' or "
                        End If
                    Next
                    If Strings.Right(mStrs, 3) = "or " Then mStrs = Strings.Left(mStrs, mStrs.Length - 3)
                    ' When the user has no headship, the always-false " 1<>1 " leaves only the
                    ' task_user condition able to match.
                    If mStrs.Trim = "" Then mStrs = " 1<>1 "
                    getSpecial = " and ( ( " & mStrs & " )  or task_user like '%▓" & sysParams(1) & "▓%') "
                End If
                Select Case mSpecial
                    Case "1.9.11.1"
                        getSpecial = getSpecial & " and BILL_FLAG in ('CASH') and BILL_IF_OUTPUT='N' "
                    Case "1.9.11.3"
                        getSpecial = getSpecial & " and BILL_FLAG in ('CASH') and BILL_IF_OUTPUT='Y' and BILL_IF_PAY='N' "
                End Select
            Case "1.10.2"
                getSpecial = mSpecial
            Case Else

                ' The cases below overwrite the text built from mOpenType. Any mSpecial not listed
                ' keeps it unchanged.
                Select Case mSpecial
                    Case "UnionApplyBill"
                        getSpecial = mQuerySql & " and BILL_FLAG='CLOSE'  and ( BILL_USER='" & sysParams(1) & "' or BILL_SUBMIT_USER='" & sysParams(1) & "')"
                    Case "UnionApplyBillRole"
                        getSpecial = mQuerySql & " and BILL_FLAG='CLOSE' "
                    Case "UnionLoanBill"
                        getSpecial = " and  BILL_TEMPLATE_TYPE='T-L' and BILL_FLAG='CLOSE' "
                    Case "CREDIT_SCORE"
                        getSpecial = " and  CREDIT_ADJUST_USER='" & sysParams(1) & "' "
                    Case "1.12.1.1"
                        If mBascDataType = "myself" Then  '个人简历
                            getSpecial = " and  USER_ID='" & sysParams(1) & "' "
                            ' Invoke is needed because this runs on the worker thread and the
                            ' button belongs to the UI thread.
                            Me.Invoke(New MethodInvoker(AddressOf hideResumeButton))
                        End If
                    Case "1.12.3.2"
                        getSpecial = " and ( BILL_USER='" & sysParams(1) & "' or BILL_SUBMIT_USER='" & sysParams(1) & "') "
                        Me.Invoke(New MethodInvoker(AddressOf showDelButton))
                End Select
        End Select

    End Function
    Private Sub hideResumeButton()
        ToolStripButton7.Visible = False
    End Sub
    Private Sub showDelButton()
        TBDel.Visible = True
    End Sub
    Private Sub ShowDataView(ByVal ds As System.Data.DataSet)
        '获取数据
        Try
            Me.DVData.DataSource = ds.Tables(0).DefaultView
            Me.DVData.Tag = ds
            Try
                If Me.DVData.Rows.Count > 0 Then
                    Dim zI As Integer
                    ' Finds the first visible cell in row 0, because making a hidden cell current
                    ' throws. If every cell is hidden, zI ends past the last cell and the Catch
                    ' skips setting it.
                    For zI = 0 To Me.DVData.Rows(0).Cells.Count - 1
                        If Me.DVData.Rows(0).Cells(zI).Visible = False Then Continue For
                        Exit For
                    Next
                    Me.DVData.CurrentCell = Me.DVData.Rows(0).Cells(zI)
                End If
            Catch ex As Exception

            End Try

            ' The form's Tag holds the row count as text.
            Me.Tag = Me.DVData.Rows.Count.ToString
            Me.ToolStripStatusLabel1.Text = "记录数: " & Me.DVData.Rows.Count.ToString
            If booType = True Then
                Select Case mUIID
                    Case "1.1.1.4" '我能访问的用户
                        Me.TBCheck_Click(Nothing, Nothing)
                        Dim ROLE_USER As String = "SELECT  ROLEU_USER FROM VROLES where ROLEU_ROLE='" & Replace(Me.booID, "'", "''") & "'"
                        Dim dss As System.Data.DataSet = AppDB.getDataSet(sysParams, ROLE_USER, G_WS)
                        For zI As Integer = 0 To Me.DVData.RowCount - 1
                            ' Quotes are doubled in both filters. Column 0 is ticked for each user
                            ' in the role named by booID.
                            If dss.Tables(0).Select("ROLEU_USER='" & Replace(Me.DVData.Rows(zI).Cells(getNowLangValue("USER_ID")).Value.ToString, "'", "''") & "'").Length > 0 Then Me.DVData.Rows(zI).Cells(0).Value = True
                        Next

                    Case "otherHJ_KA"
                        Me.TBCheck_Click(Nothing, Nothing)
                End Select

            End If
            Select Case mUIID
                Case "1.1.1.4"
                    Me.DVData.Columns("user_id").Visible = False
            End Select
            Timer1.Enabled = True
            ' The suffix is removed only after the data is shown, so while it is present the tab
            ' is still loading.
            Me.TabText = Me.TabText.Replace(" 正在打开...", "")


        Catch ex As Exception
            ShowStandardError(ex, "ShowDataView 数据显示出错")
        End Try
    End Sub
End Class
