' Main docking window of the client: it shows the login dialog on load, hosts child forms in a
' DockPanel, and sends its database work through DatabaseBackDo objects, each tagged by mType and
' given "|"-joined queries plus matching table names. Role and post data feed the "my
' applications" list and its per-item counts, which come back as tables named by DS_ID. A one-shot
' timer after startup loads basic data, writes the login record, checks the licence file and opens
' a web tab. Child forms are found, reused or closed by their Text or Tag, and "home" survives
' most closes.
Imports WeifenLuo.WinFormsUI
Imports DBBase

Public Class frmMain

    Private m_ChildFormNumber As Integer = 0    '子窗口的计数器
    Public BasicDataDS As DataSet = Nothing
    Public RolesDS As DataSet = Nothing
    Public UserDS As DataSet = Nothing
    ''' <summary>
    ''' Passed to getUserApplyCount when TimerApplyCount fires; its first table must have a DS_ID
    ''' column.
    ''' </summary>
    Public DataSqlDS As DataSet = Nothing

    ''' <summary>
    ''' Quoted, comma-separated role IDs such as 'R1','R2', ready for an SQL IN list; rebuilt by
    ''' getUserRolesName.
    ''' </summary>
    Public RolesID As String = ""
    ''' <summary>
    ''' ROLE_MODEL values of all roles concatenated with no separator.
    ''' </summary>
    Public RolesModels As String = ""

    Public RolesFieldDS As DataSet = Nothing

    Public HeadshipDS As DataSet = Nothing
    ''' <summary>
    ''' Post IDs each followed by "|", e.g. "H1|H2|"; getUserApplyCount splits it and skips empty
    ''' pieces.
    ''' </summary>
    Public HeadshipID As String = ""

    Public UIDs As DataSet = Nothing
    Public UI_LANG_CS As DataSet = Nothing

    Public BooClose As Boolean = False
    Dim MaxWidth As Long = 0
    Public mLinkType As String = ""

    Dim iUseTime As Integer = 0

    Public G_Login_ID As String = ""

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlStr(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Deletes the Temp folder and its contents, disposes the tray icon, closes all docked
    ''' contents, then bumps the VersionType counter.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim obj As DockContent
        If IO.Directory.Exists(G_StartPath & "Temp\") Then
            IO.Directory.Delete(G_StartPath & "Temp\", True)
            Application.DoEvents()
        End If
        If Me.trayIcon IsNot Nothing Then
            trayIcon.Dispose()
        End If
        ' Index 0 is re-read on every pass instead of using For Each, because each Close changes
        ' the Contents collection.
        While Me.DockPanel.Contents.Count > 0
            obj = Me.DockPanel.Contents(0)
            obj.Close()
        End While
        ' -1 switches the counter off; any other value rises by one per close.
        If My.Settings.VersionType <> -1 Then
            My.Settings.VersionType = My.Settings.VersionType + 1

        End If

    End Sub

    ''' <summary>
    ''' 初始化数据集
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must be set first: frmDockRight below is shown on G_Main.DockPanel.
        G_Main = Me
        Me.ToolStripStatusLabelV.Text = "2.30"
        ' "2.30" & "1" gives "2.301", converted to the Single 2.301.
        G_VersionNow = CType(Me.ToolStripStatusLabelV.Text & "1", Single)
        ToolStripManager.Renderer = New Office2007Renderer.Office2007Renderer()
        Me.DockPanel.ActiveAutoHideContent = Nothing
        Me.DockPanel.Parent = Me
        VS2005Extender.VS2005Style.Extender.SetSchema(Me.DockPanel, VS2005Extender.VS2005Style.Extender.Schema.VS2005Multithreading)
        Dim loginForm As New frmLG
        ' ShowDialog blocks until the login closes, so G_USER_TYPE below already holds the
        ' logged-in user's type.
        loginForm.ShowDialog()
        ToolStripButton1.Visible = (G_USER_TYPE = "root")
        get_UIds()
        ' A failure to show the side panel is ignored so loading still finishes.
        Try
            Dim mfrm As New frmDockRight
            mfrm.Show(G_Main.DockPanel, DockState.DockRightAutoHide)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' 判断窗口子窗口是否已托管，显示
    ''' </summary>
    ''' <param name="formText"></param>
    ''' <param name="myForm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function boo_ShowFormTure(ByVal formText As String, Optional ByRef myForm As System.Windows.Forms.Form = Nothing) As Boolean
        ' Activates the first MDI child whose Text equals formText and hands it back through
        ' myForm; returns False when none matches, and errors are swallowed.
        Dim tempBoo As Boolean = False
        Dim CurrentForm As Form
        Try
            If Me.MdiChildren.Length > 0 Then
                For Each CurrentForm In Me.MdiChildren
                    If CurrentForm.Text = formText Then
                        myForm = CurrentForm
                        CurrentForm.Activate()
                        tempBoo = True
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return tempBoo
    End Function

    ''' <summary>
    ''' 关闭子窗口，不判断激活
    ''' </summary>
    ''' <param name="strFrm"></param>
    ''' <remarks></remarks>
    Public Sub CloseCurForm(ByVal strFrm As String)
        ' Closes every child with that Text, not only the first, since the loop has no Exit For.
        Dim CurrentForm As Form
        Try
            If Me.MdiChildren.Length > 0 Then
                For Each CurrentForm In Me.MdiChildren
                    If CurrentForm.Text = strFrm Then
                        CurrentForm.Close()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 关闭其他窗口
    ''' </summary>
    ''' <param name="formTag"></param>
    ''' <remarks></remarks>
    Public Sub CloseOtherForm(ByVal formTag As String)
        ' Closes tagged children whose Tag is neither formTag nor "home"; children with no Tag
        ' stay open.
        Dim CurrentForm As Form
        Try
            If Me.MdiChildren.Length > 0 Then
                For Each CurrentForm In Me.MdiChildren
                    If CurrentForm.Tag IsNot Nothing Then
                        If CurrentForm.Tag.ToString <> formTag And CurrentForm.Tag.ToString <> "home" Then
                            CurrentForm.Close()
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 关闭全部窗口
    ''' </summary>
    Public Sub CloseAllForm()
        ' Unlike CloseOtherForm, children with no Tag are closed too; only "home" is kept.
        Dim CurrentForm As Form
        Try
            If Me.MdiChildren.Length > 0 Then
                For Each CurrentForm In Me.MdiChildren
                    If CurrentForm.Tag IsNot Nothing Then
                        If CurrentForm.Tag.ToString <> "home" Then
                            CurrentForm.Close()
                        End If
                    Else
                        CurrentForm.Close()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes only tagged children, "home" included; untagged ones stay open.
    ''' </summary>
    Public Sub CloseAllFormAll()
        Dim CurrentForm As Form
        Try
            If Me.MdiChildren.Length > 0 Then
                For Each CurrentForm In Me.MdiChildren
                    If CurrentForm.Tag IsNot Nothing Then

                        CurrentForm.Close()
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Four queries joined by "|", with the table names in mTable in the same order so each result
    ''' is named after its query.
    ''' </summary>
    Public Sub getBasicData()
        Dim strSql As String
        Dim obj As New DatabaseBackDo
        strSql = "select BC_UIID from TB_CHART" & _
         "|select BD_UIID from TB_DEL" & _
         "|select BN_UIID from TB_NEW" & _
         "|select BQ_UIID from TB_QUERY"


        obj.mSql = strSql
        obj.mTable = "TB_CHART|TB_DEL|TB_NEW|TB_QUERY"
        obj.mType = "getBasicData"
        obj.mForm = Me
        obj.startRunBGSearch()

    End Sub
    Public Sub get_UIds()

        '1.12.3.1  我的单据（保存、已发布、已签收、已完结）
        '1.12.3.2我发布的单据（已发布、已签收、已完结和被退回）
        '1.12.3.3  已处理：我处理过任务的单据。
        '1.12.3.4  待签收：我发布的、处理完的单据待签收的。
        '1.12.3.5  待办：我的待办任务的单据。
        '1.12.3.6  我的已办结：所有的单据已完成的。
        '1.12.3.7  人员单据：所有人员登录后单据。
        '1.12.3.8  超时任务：超时未处理完的任务 

        Dim strSql As String = "SELECT * FROM TUI WHERE ( UI_TYPE in ('M','P','I','C') and (UI_ACTIVE='Y' or UI_APPLY='Y')) ORDER BY UI_SEQ_NO "

        Dim obj As New DatabaseBackDo
        obj.mSql = strSql
        obj.mType = "get_UI"
        obj.startRunBGSearch()


    End Sub

    ''' <summary>
    ''' Requests the whole TDATA_SQL table under the mType "getIniDataSql".
    ''' </summary>
    Public Sub getIniDataSql()
        Dim obj As DatabaseBackDo
        Dim strSql As String

        strSql = "select * from TDATA_SQL "
        obj = New DatabaseBackDo
        obj.mType = "getIniDataSql"
        obj.mForm = Me
        obj.mSql = strSql
        obj.startRunBGSearch()


    End Sub
    ''' <summary>
    ''' Builds one query per "my applications" item whose DS_ID is in ds and sends them as a single
    ''' batch, with the DS_IDs as table names, so setUserApplyCount can match results to items.
    ''' </summary>
    Public Sub getUserApplyCount(ByVal ds As DataSet)
        Try
            If ds Is Nothing = False Then


                Dim temps, strWhere, strSql, strTable, strDs_S1, strS1 As String
                Dim dr As DataRow
                If UserApply1.ListView1.Items.Count > 0 Then
                    strSql = ""
                    For i As Integer = 0 To UserApply1.ListView1.Items.Count - 1
                        strSql &= "'" & UserApply1.ListView1.Items(i).Tag.ToString.Split("|")(1) & "',"
                    Next
                    If strSql <> "" Then
                        ' Drops the trailing comma: "'a','b'," becomes "'a','b'".
                        strSql = Microsoft.VisualBasic.Left(strSql, strSql.Length - 1)
                        strTable = ""
                        strDs_S1 = ""

                        ' Results follow the row order of ds, not the ListView order; DS_IDs
                        ' missing from ds get no query.
                        For Each dr In ds.Tables(0).Select("DS_ID in (" & strSql & ")")
                            strS1 = ""
                            strWhere = ""
                            Select Case dr("DS_ID").ToString
                                Case "1.12.3.5"
                                    '1.12.3.5  待办：我的待办任务的单据。
                                    temps = ""
                                    ' For HeadshipID "H1|H2|" this builds two TASK_HEADSHIP like
                                    ' terms joined by "or"; the ▓ marks around each ID keep H1
                                    ' from matching H10.
                                    For Each tempCell As String In G_Main.HeadshipID.Split("|")
                                        If tempCell.Trim <> "" Then
                                            temps &= " TASK_HEADSHIP like '%▓" & SqlStr(tempCell) & "▓%' or "
                                        End If
                                    Next
                                    If Microsoft.VisualBasic.Right(temps, 3) = "or " Then temps = Microsoft.VisualBasic.Left(temps, temps.Length - 3)
                                    ' With no posts the group becomes the always-false 1<>1, so
                                    ' only the task_user clause can match and the brackets stay
                                    ' valid SQL.
                                    If temps.Trim = "" Then temps = " 1<>1 "
                                    strWhere = " and ( ( " & temps & " )  or task_user like '%▓" & SqlStr(sysParams(1)) & "▓%') "
                                    strS1 = "select bill_no from VBILL_TASK where 1=1 " & strWhere & " group by bill_no"
                                Case "1.12.3.3"
                                    '1.12.3.3  已处理：我处理过任务的单据。
                                    strWhere = " and   task_last_user = '" & SqlStr(sysParams(1)) & "'"
                                    strS1 = "select bill_no from VBILL_TASK where 1=1 " & strWhere & " group by bill_no"

                                ' Counts every bill, with no user filter.
                                Case "1.10.2"
                                    strS1 = "select bill_no from VBILL_TASK group by bill_no"
                                Case "1.12.3.2"
                                    '1.12.3.2我发布的单据（已发布、已签收、已完结和被退回）
                                    strS1 = "select bill_no from VBILL_TASK where ( BILL_USER='" & SqlStr(sysParams(1)) & "' or BILL_SUBMIT_USER='" & SqlStr(sysParams(1)) & "') group by bill_no"
                                ' Lists active forms created by this user.
                                Case "1.4.1"
                                    strS1 = "select * from  tform  where form_active='y' and (FORM_CREATE_USER='" & SqlStr(sysParams(1)) & "' and form_active='y') "
                            End Select
                            strTable &= strS1 & "|"
                            strDs_S1 &= dr("DS_ID").ToString & "|"
                        Next
                        Dim obj As DatabaseBackDo
                        obj = New DatabaseBackDo
                        obj.mType = "getApplyCount"
                        obj.mForm = Me
                        obj.mSql = strTable
                        obj.mTable = strDs_S1
                        obj.startRunBGSearch()

                    End If

                End If
            End If

        Catch ex As Exception
            ' The method name is appended so the message shows where it came from.
            MsgBox(ex.Message & vbCrLf & "getUserApplyCount", MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites each item as "name (n)", where n is the row count of the result table named by the
    ''' item's DS_ID.
    ''' </summary>
    Public Sub setUserApplyCount(ByVal ds As DataSet)
        Try
            Dim bj_count As Int32
            Dim temp As String
            For i As Integer = 0 To UserApply1.ListView1.Items.Count - 1
                temp = UserApply1.ListView1.Items(i).Text
                If temp.IndexOf(" (") > -1 Then
                    temp = Microsoft.VisualBasic.Left(temp, temp.IndexOf(" ("))
                End If
                ' The result table is looked up by the item's DS_ID. An item with no result table
                ' is skipped, and the later items are still updated.
                If Not ds.Tables.Contains(UserApply1.ListView1.Items(i).Tag.ToString.Split("|")(1)) Then Continue For
                bj_count = ds.Tables(UserApply1.ListView1.Items(i).Tag.ToString.Split("|")(1)).Rows.Count
                UserApply1.ListView1.Items(i).Text = temp & " (" & bj_count.ToString & ")"
                ' Gray marks an empty list and cyan one with rows.
                If bj_count = 0 Then
                    UserApply1.ListView1.Items(i).ForeColor = Color.DarkGray
                Else
                    UserApply1.ListView1.Items(i).ForeColor = Color.DarkCyan
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Four queries for the user, named in mTable in the same order: roles, role objects, posts,
    ''' and the role objects whose object is the user.
    ''' </summary>
    Public Sub getUserRoles()
        Dim objSearch As DatabaseBackDo
        Dim strSql_roleByUser, strSql_roleEntryMulByUser, strSql_Headship, strSql_WorkFlow_FieldRefDate As String

        '1.1.1.1  我的角色

        strSql_roleByUser = "SELECT USER_NAME,USER_CODE, ROLEU_ROLE, ROLEU_USER, ROLEU_SITE, ROLE_ID, ROLE_CODE, ROLE_MODEL,ROLE_NAME FROM VROLES WHERE (ROLEU_USER = '" & SqlStr(sysParams(1)) & "') AND " & _
                                "(ROLE_HS_SYSTEM IN ('" & SqlStr(sysParams(5)) & "', 'HS_PUBLIC')) AND " & _
                                "(ROLE_ACTIVE = 'Y')"
        'HS_PUBLIC为公共部分
        strSql_roleEntryMulByUser = "SELECT ROLEO_OBJECT, ROLEO_ROLE, ROLEO_OBJECT_CATALOG FROM TROLE_OBJ where ROLEO_ROLE in(SELECT ROLEU_ROLE FROM VROLES WHERE (ROLEU_USER = '" & SqlStr(sysParams(1)) & "') AND (ROLE_HS_SYSTEM IN ('" & SqlStr(sysParams(5)) & "', 'HS_PUBLIC')) AND (ROLE_ACTIVE = 'Y'))"
        strSql_Headship = "SELECT USERH_USER, HEADSHIP_ID, HEADSHIP_NAME FROM VUSER_HEADSHIP WHERE (USERH_USER = '" & SqlStr(sysParams(1)) & "')"

        ' Only rows where ROLEO_OBJECT_MUL is non-empty.
        strSql_WorkFlow_FieldRefDate = "SELECT ROLEO_ROLE,ROLEO_SITE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG, ROLEO_OBJECT_MUL FROM TROLE_OBJ WHERE  (ROLEO_OBJECT = '" & SqlStr(sysParams(1)) & "') AND (ROLEO_OBJECT_MUL <> '')"

        objSearch = New DatabaseBackDo
        objSearch.mType = "getUserRoles"
        objSearch.mForm = Me
        objSearch.mSql = strSql_roleByUser & "|" & _
        strSql_roleEntryMulByUser & "|" & strSql_Headship & "|" & strSql_WorkFlow_FieldRefDate
        objSearch.mTable = "VROLES|ROLE_OBJS|VUSER_HEADSHIP|OTHER"
        objSearch.startRunBGSearch()


    End Sub
    ''' <summary>
    ''' Uses the tables named in getUserRoles: rebuilds the role menu, RolesID and RolesModels, then
    ''' the post menu and HeadshipID. On a null ds it shows a message and both lists stay cleared.
    ''' </summary>
    Public Sub getUserRolesName(ByVal ds As DataSet)

        Dim ro As DataRow
        RolesDS = ds
        Me.RolesToolStripMenuItem.DropDownItems.Clear()
        Me.RolesID = ""
        Me.RolesModels = ""
        If ds Is Nothing Then
            MsgBox("获得用户角色出错", MsgBoxStyle.Information, "系统提示")
        Else
            If ds.Tables("VROLES").Rows.Count > 0 Then
                For Each ro In ds.Tables("VROLES").Rows

                    Me.RolesToolStripMenuItem.DropDownItems.Add(ro("ROLE_NAME").ToString)
                    ' The new item is the last one in the list, and its Tag takes the ROLE_ID.
                    Me.RolesToolStripMenuItem.DropDownItems(Me.RolesToolStripMenuItem.DropDownItems.Count - 1).Tag = ro("ROLE_ID").ToString
                    Me.RolesID &= "'" & ro("ROLE_ID").ToString & "',"
                    Me.RolesModels &= ro("ROLE_MODEL").ToString
                    ' ToUpper makes the match case-insensitive, so "admin" counts; G_ADMIN is only
                    ' ever set True here, never reset.
                    If ro("ROLE_ID").ToString.ToUpper = "ADMIN" Then
                        G_ADMIN = True
                    End If

                Next
                ' Drops the trailing comma left by the loop.
                If Microsoft.VisualBasic.Right(Me.RolesID, 1) = "," Then
                    Me.RolesID = Microsoft.VisualBasic.Left(Me.RolesID, Me.RolesID.Length - 1)
                End If
            End If
            'HEADSHIP_ID

            Me.HeadshipDS = ds
            Me.HeadshipToolStripMenuItem.DropDownItems.Clear()
            Me.HeadshipID = ""
            If ds.Tables("VUSER_HEADSHIP").Rows.Count > 0 Then
                For Each ro In ds.Tables("VUSER_HEADSHIP").Rows

                    Me.HeadshipToolStripMenuItem.DropDownItems.Add(ro("HEADSHIP_NAME").ToString)
                    Me.HeadshipToolStripMenuItem.DropDownItems(Me.HeadshipToolStripMenuItem.DropDownItems.Count - 1).Tag = ro("HEADSHIP_ID").ToString
                    Me.HeadshipID &= ro("HEADSHIP_ID").ToString & "|"
                Next
            End If
            ' "my applications" lists the entries and templates of these roles.
            UserApply1.getRoleUI()
            ' The counts of "my applications" (getUserApplyCount) need these posts.
            getIniDataSql()
        End If
    End Sub


    Private Sub XPanderPanel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XPanderPanel1.Click
    End Sub

    Private Sub XPanderPanel1_ExpandClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles XPanderPanel1.ExpandClick
        ' The Tag marks a panel already loaded: Nothing on first expand triggers the load, and
        ' setting it first makes later expands skip it.
        If Me.XPanderPanel1.Tag Is Nothing Then
            Me.XPanderPanel1.Tag = ""
            KehuData1.getData()
        End If
    End Sub

    Private Sub XPanderPanel2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles XPanderPanel2.Click
    End Sub

    Private Sub XPanderPanel2_ExpandClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles XPanderPanel2.ExpandClick
        ' Same load-once rule as XPanderPanel1, for the custom new-item list.
        If Me.XPanderPanel2.Tag Is Nothing Then
            Me.XPanderPanel2.Tag = ""
            UI_NEW_DIY1.get_UI_NEWds()
        End If
    End Sub

    Private Sub TimerApplyCount_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerApplyCount.Tick
        ' Disabled before the work, so each enable gives one count refresh.
        Me.TimerApplyCount.Enabled = False
        getUserApplyCount(DataSqlDS)
    End Sub
    ''' <summary>
    ''' Opens the basic-data form for UIID, or refreshes it if a child with the same Text is open;
    ''' booTangChu shows it modal at 920x480 and centered instead of docked.
    ''' </summary>
    Public Sub showfrmMainBasicData(ByVal Text As String, ByVal UIID As String, Optional ByVal booTangChu As Boolean = False)
        Dim Showform As frmMainBasicData = Nothing
        If G_Main.boo_ShowFormTure(Text, Showform) = False Then
            ' Lets pending UI messages run before the new form is built.
            System.Windows.Forms.Application.DoEvents()
            Dim childform As New frmMainBasicData
            childform.TabText = Text
            childform.Text = Text
            childform.mUIID = UIID

            If booTangChu = False Then
                childform.Show(G_Main.DockPanel)
            Else
                childform.StartPosition = FormStartPosition.CenterScreen
                childform.Width = 920
                childform.Height = 480
                childform.ShowDialog()
            End If
        Else

            If Showform Is Nothing = False Then
                Showform.ButtonRefresh_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    Private Sub DeptToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeptToolStripMenuItem.Click
        ' The menu text is also the key boo_ShowFormTure uses to find an open copy.
        showfrmMainBasicData(Me.DeptToolStripMenuItem.Text, "1.2.1.1")


    End Sub

    Private Sub HsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HsToolStripMenuItem.Click
        showfrmMainBasicData(Me.HsToolStripMenuItem.Text, "1.2.1.6")
    End Sub

    Private Sub RoleToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RoleToolStripMenuItem.Click
        showfrmMainBasicData(Me.RoleToolStripMenuItem.Text, "1.1.1.3")
    End Sub

    Private Sub UserToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UserToolStripMenuItem.Click
        showfrmMainBasicData(Me.UserToolStripMenuItem.Text, "1.12.1.1")
    End Sub

    Private Sub PassworToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PassworToolStripMenuItem.Click
        Dim myForm As New frmModPass
        myForm.mUserName = G_USER_NAME
        myForm.Text = G_USER_NAME & " 修改密码"
        myForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Adds an online row and a login row, as "column〓value" pairs, and returns the new UL_ID; on
    ''' any failure it returns "".
    ''' </summary>
    Public Function insert_Online() As String
        Dim strA() As String
        Dim tempId As String = ""
        Try
            ReDim strA(1)
            strA(0) = "UO_USER〓" & sysParams(1)
            strA(1) = "UO_USER_NAME〓" & G_USER_NAME

            AppDB.AddNew(sysParams, "TUSER_ONLINE", "UO_ID", strA, True, G_WS)

            ReDim strA(1)
            strA(0) = "UL_USER〓" & sysParams(1)
            ' The login entry is the user name followed by the version label, e.g. the name plus
            ' "2.30".
            strA(1) = "UL_LOGIN_PC〓" & G_USER_NAME & Me.ToolStripStatusLabelV.Text

            tempId = AppDB.AddNew(sysParams, "TUSER_LOGIN", "UL_ID", strA, True, G_WS).Tables(0).Rows(0)("UL_ID").ToString

        Catch ex As Exception

        End Try
        insert_Online = tempId
    End Function
    ''' <summary>
    ''' One-shot startup step: basic data and the login record go to the background, the licence is
    ''' checked, then the web tab opens.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Timer1.Enabled = False
        getBasicData() 'BasicDataDS 基础数据

        '添加登录日志
        Dim obj As New DatabaseBackDo
        obj.mType = "insert_Online"
        obj.mForm = Me
        obj.startRunBGSearch()

        check_right()
        If G_CHECK_RIGHT = "" Then
            ' Below 50 the counter just rises. From 50 on it rises, is saved, and the licence
            ' dialog opens; with still no licence the app exits.
            If My.Settings.FirstStart >= 50 Then
                My.Settings.FirstStart += 1
                My.Settings.Save()
                Dim myForm As New frmShiYong
                myForm.ShowDialog()
                If G_CHECK_RIGHT = "" Then
                    System.Windows.Forms.Application.Exit()
                    ' Stops here so no web tab opens after Exit.
                    Exit Sub
                End If
            Else
                My.Settings.FirstStart += 1
            End If
        End If

        Dim fs As frmWeb
        fs = New frmWeb("http://blog.example/u/1000000000")
        fs.TabText = "官方博客-在线视频教程"
        fs.Text = fs.TabText
        fs.Show(G_Main.DockPanel)
        ' Brings the start page back to the front after the web tab opens.
        G_StartForm.Activate()
    End Sub
    ''' <summary>
    ''' Decrypts the file with the key in ToolStripSplitButton1's Tag and accepts it when the first
    ''' "■" field equals getHardNo(). Any failure leaves G_CHECK_RIGHT unchanged.
    ''' </summary>
    Private Sub check_right()
        Try
            If IO.File.Exists(G_StartPath & "me.sn") Then


                Dim soft, sn As String
                soft = My.Computer.FileSystem.ReadAllText(G_StartPath & "me.sn", System.Text.Encoding.Default)
                sn = DecryptContent(soft, G_Main.ToolStripSplitButton1.Tag.ToString)
                Dim hn As String = getHardNo()
                If sn.Split("■")(0) = hn Then

                    G_CHECK_RIGHT = sn

                    Me.ToolStripSplitButton1.Text = "正式版"
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripSplitButton1_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButton1.ButtonClick
        Dim myForm As New frmShiYong
        myForm.ShowDialog()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        Try
            ' Logout is refused while G_WorkFlow is True.
            If G_WorkFlow = True Then
                MsgBox("后台流程引擎正在进行，请稍等片刻再注销或退出，等待的时间与网速有关系！", MsgBoxStyle.Information, "系统提示")
                Exit Sub
            End If

            If MsgBox("您确定要注销吗？", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "系统提示") = MsgBoxResult.Yes Then

                ' Closes the start page, all non-home children and this form, then Restart
                ' relaunches the app, and Load shows the login again.
                If G_StartForm Is Nothing = False Then
                    G_StartForm.Close()
                    Application.DoEvents()
                End If
                G_Main.CloseAllForm()
                G_Main.Close()

                Application.Restart()

            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' Only hides the window; a click on the tray icon shows it again.
        Me.Hide()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        ' The start page: shown again as the login shows it once its tab is closed, else brought
        ' to the front.
        If G_StartForm Is Nothing OrElse G_StartForm.IsDisposed Then
            ' Creates a fresh start page when none is open or the old one is disposed.
            Dim frm As frmStart = New frmStart()
            frm.Show(G_Main.DockPanel)
        Else
            G_StartForm.Activate()
        End If
    End Sub

    Private Sub trayIcon_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trayIcon.MouseClick
        Me.Show()
    End Sub

    Private Sub ToolStripDropDownButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton2.Click
        Try
            MsgBox("温馨提示：你好，下面的检查新版本过程将访问德润软件的软件服务器查验新版数据，所有数据将保密传输，不会对用户产生任何危机系统安全的行为，如有杀毒软件或安全卫士拦截提示请选择信任！", MsgBoxStyle.Information, "系统提示")
            ' Runs the update check in the background; errors are ignored.
            Me.AutoUpdate1.startRunBGSearch()
        Catch ex As Exception

        End Try
    End Sub


End Class
