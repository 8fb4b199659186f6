Imports System.Reflection
Imports DBBase

''' <summary>
''' The basic-data screens (frmMainBasicData) as "my applications" opens them: the program
''' starts, admin logs in, and G_Main.showfrmMainBasicData opens the screen as a document tab.
''' </summary>
Public Class BasicDataTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the text of every message box that the constructor's watcher answers, in order. Tests
    ''' read the last entry to see what the screen reported.
    ''' </summary>
    Private ReadOnly mMessages As New System.Collections.Generic.List(Of String)
    ''' <summary>
    ''' Holds every timer that WhenShown starts, so that Dispose can stop them all before the next
    ''' test creates its own forms.
    ''' </summary>
    Private ReadOnly mTimers As New System.Collections.Generic.List(Of Timer)
    ''' <summary>
    ''' The result given to each recorded message box. Nothing in this class changes it, so every
    ''' prompt is answered Yes and the action behind it goes ahead.
    ''' </summary>
    Private mAnswer As DialogResult = DialogResult.Yes

    Public Sub New()
        FreshAccountSet()
        ' Every message box is recorded and answered with mAnswer.
        WhenShown(Function(f) f.GetType.Name = "MessageBoxForm",
                  Sub(f)
                      ' The box's text sits in a non-public field, msgbox_text, which is read by
                      ' reflection. The watcher is armed with once=False, so it keeps answering
                      ' each later box for the whole test.
                      mMessages.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f).ToString)
                      ' Setting DialogResult on a modal form closes it and hands that value back
                      ' to the code that showed the box.
                      f.DialogResult = mAnswer
                  End Sub, False)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing each timer stops its ticks, so a leftover handler cannot act on forms that
        ' belong to the next test.
        For Each t As Timer In mTimers
            t.Dispose()
        Next
        ' G_Main is a global and may have been set by an earlier test. Disposing it closes the
        ' main window and its document tabs, and the next OpenScreen builds a new one.
        If G_Main IsNot Nothing Then G_Main.Dispose()
    End Sub

    ''' <summary>Runs act on each open form that matches (only the first when once), from a timer, so
    ''' it also runs while a modal dialog waits.</summary>
    Private Sub WhenShown(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form), Optional ByVal once As Boolean = True)
        ' A Windows Forms timer ticks through the message loop on the UI thread. A modal dialog
        ' keeps that loop running, so the handler can still reach the dialog while the code that
        ' opened it is blocked.
        Dim t As New Timer With {.Interval = 50}
        ' Forms already handled by this watcher. With once=False, this list keeps a form that
        ' stays open for a while from being acted on again on later ticks.
        Dim done As New System.Collections.Generic.List(Of Form)
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied first because act may open or close forms,
                               ' which would change the collection while it is being enumerated.
                               Dim forms As New System.Collections.Generic.List(Of Form)
                               For Each f As Form In Application.OpenForms
                                   forms.Add(f)
                               Next
                               For Each f As Form In forms
                                   ' Only visible forms are matched, so a form is not touched
                                   ' while it is still being built.
                                   If f.Visible AndAlso Not done.Contains(f) AndAlso match(f) Then
                                       done.Add(f)
                                       ' The timer is stopped before act runs, because act may
                                       ' show a modal window. Its nested loop would otherwise let
                                       ' this timer tick again and act a second time.
                                       If once Then t.Stop()
                                       act(f)
                                       ' At most one form is handled per tick; any other matching
                                       ' form waits for a later tick.
                                       Exit For
                                   End If
                               Next
                           End Sub
        mTimers.Add(t)
        t.Start()
    End Sub

    ''' <summary>Starts the main window and logs in as admin, as the program does.</summary>
    Private Function OpenScreen(ByVal text As String, ByVal uiid As String) As frmMainBasicData
        ' Each call builds a new main window. Showing it brings up the login dialog, which the
        ' watcher registered below fills in.
        G_Main = New frmMain()
        ' The login form is matched only once TextBoxCheckCode holds text, so the credentials are
        ' entered after the dialog has filled its check code.
        WhenShown(Function(f) TypeOf f Is frmLG AndAlso CType(f, frmLG).TextBoxCheckCode.Text <> "",
                  Sub(f)
                      Dim lg As frmLG = f
                      lg.ComboBoxUserName.Text = "admin"
                      lg.PasswordTextBox.Text = "admin"
                      lg.OK.PerformClick()
                  End Sub)
        ' Show rather than ShowDialog lets the test carry on; Pump then runs the message loop
        ' while the login is handled.
        G_Main.Show()
        ' The test takes BasicDataDS being set as the sign that the login went through and the
        ' main window has loaded its data.
        Pump(Function() G_Main.BasicDataDS IsNot Nothing)
        ' Opens the screen by caption and UI id, as a "my applications" entry does. The new tab
        ' becomes the active MDI child, which the next line reads.
        G_Main.showfrmMainBasicData(text, uiid)
        Dim frm As frmMainBasicData = G_Main.ActiveMdiChild
        ' PictureBox2 stays visible while the screen loads its rows. Once it is hidden, the grid
        ' or the tree is filled and can be checked.
        Pump(Function() Not frm.PictureBox2.Visible)
        Return frm
    End Function

    Private Shared Sub RaiseClick(ByVal c As Control)
        ' OnClick is protected, so invoking it by reflection raises Click on controls that have no
        ' PerformClick, such as LinkLabel. DoEvents then lets work posted by the handlers run
        ' before the test looks.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private Shared Sub RaiseLinkClicked(ByVal link As LinkLabel)
        ' Raises LinkClicked for the label's first link, as a mouse click would. No DoEvents
        ' follows, so only the handler's own synchronous work is done when this returns.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Shared Function Field(ByVal frm As frmMainBasicData, ByVal name As String) As Control
        ' The edit panel's fields are looked up by the names the screen gives them (UITB0, UICT2,
        ' …) inside TableLayoutPanel3. An unknown name gives Nothing.
        Return frm.TableLayoutPanel3.Controls(name)
    End Function

    Private Shared Function Scalar(ByVal sql As String) As String
        Dim ds As DataSet = AppDB.getDataSet(sysParams, sql)
        ' Returns Nothing when the query has no rows, so a test can show that a row is gone with
        ' Assert.Null.
        If ds.Tables(0).Rows.Count = 0 Then Return Nothing
        Return ds.Tables(0).Rows(0)(0).ToString
    End Function

    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            ' Matches by prefix, because node texts carry the id in brackets: "会计" matches
            ' "会计(H0004)". The search is depth-first in node order, and the first match wins.
            If n.Text.StartsWith(text) Then Return n
            Dim c As TreeNode = FindNode(n.Nodes, text)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    Private Shared Sub SelectRow(ByVal frm As frmMainBasicData, ByVal column As String, ByVal value As String)
        For Each row As DataGridViewRow In frm.DVData.Rows
            ' Finds the row by the text of the named column and makes one of its cells current.
            ' TBModify and TBDel act on that current row.
            If row.Cells(column).Value.ToString = value Then
                frm.DVData.CurrentCell = row.Cells(column)
                Exit Sub
            End If
        Next
        ' Throwing here keeps a test from editing or deleting whichever row happened to be
        ' current.
        Throw New ArgumentException(value & " is not listed")
    End Sub

    <Fact>
    Public Sub ScreensListTheirDataAndRefreshReloads()
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        ' The seed has four roles, and the status bar shows the same count.
        Assert.Equal(4, frm.DVData.Rows.Count)
        Assert.Equal("记录数: 4", frm.ToolStripStatusLabel1.Text)
        Assert.True(frm.DVData.Columns("角色名称").Visible)
        ' Key columns such as 角色ID are hidden; only the descriptive columns are shown.
        Assert.False(frm.DVData.Columns("角色ID").Visible)
        Assert.True(frm.TBNew.Visible And frm.TBModify.Visible And frm.TBQuery.Visible And frm.TBDel.Visible)

        ' A row inserted straight into the database appears only after TBRefresh reloads the
        ' screen. Pump waits until the reload brings the grid to 5 rows.
        AppDB.ExecuteSql(sysParams, "insert into TROLE (ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_ACTIVE, ROLE_HS_SYSTEM) values ('R0009', 'AUDIT', '审计', 'Y', 'HS_PUBLIC')")
        frm.TBRefresh.PerformClick()
        Pump(Function() frm.DVData.Rows.Count = 5)

        G_Main.showfrmMainBasicData("部门管理", "1.2.1.1")
        Dim tree As frmMainBasicData = G_Main.ActiveMdiChild
        Pump(Function() tree.TreeView.Nodes.Count > 0)
        Assert.False(tree.DVData.Visible)
        Assert.Equal("总部(D0001)", tree.TreeView.Nodes(0).Text)
        ' 华东销售部 (D0005) is the first child of the 销售部 node.
        Assert.Equal("华东销售部(D0005)", FindNode(tree.TreeView.Nodes, "销售部").Nodes(0).Text)
        ' A tree screen opens with its edit panel shown and TBNew checked, ready to add a node.
        Assert.True(tree.Panel3.Visible)
        Assert.True(tree.TBNew.Checked)
    End Sub

    <Fact>
    Public Sub QueryNarrowsTheList()
        Dim frm As frmMainBasicData = OpenScreen("用户管理", "1.12.1.1")
        ' TBQuery turns the panel into a criteria form. In that mode LinkLabelNew runs the query
        ' instead of saving a row.
        frm.TBQuery.PerformClick()
        Assert.True(frm.Panel3.Visible)
        Dim dept As ComboBoxTreeView = Field(frm, "UICT2")
        ' Choosing a department node as the only criterion narrows the list to the one seeded user
        ' of 华东销售部.
        dept.SelectNode(FindNode(dept.TreeView.Nodes, "华东销售部"))
        RaiseClick(frm.LinkLabelNew)
        Assert.Equal(1, frm.DVData.Rows.Count)
        Assert.Equal("王五", frm.DVData.Rows(0).Cells("用户名").Value)
    End Sub

    <Fact>
    Public Sub QueryAfterTheAddPanelNarrowsTheList()
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        ' The add panel is opened first, to show that TBQuery still switches the panel into query
        ' mode from there.
        frm.TBNew.PerformClick()
        frm.TBQuery.PerformClick()
        Dim code As Control = Field(frm, "UITB0")
        ' Focus succeeds only on an enabled, visible field, so this shows the code field can be
        ' typed into in query mode.
        Assert.True(code.Focus())
        code.Text = "FIN"
        RaiseClick(frm.LinkLabelNew)
        ' Text criteria match by substring (like '%FIN%', see QuerySqlIsBuiltFromThePanel), so
        ' "FIN" leaves FINANCE alone.
        Assert.Equal({"FINANCE"}, frm.DVData.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("角色编码").Value.ToString))
    End Sub

    <Fact>
    Public Sub AddSavesTheRowAndRefusesEmptyOrRepeatedValues()
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        frm.TBNew.PerformClick()
        Field(frm, "UITB0").Text = "AUDIT"
        ' In add mode LinkLabelMod saves. With the name field UITB1 empty, the save stops and the
        ' error sits on that field.
        RaiseClick(frm.LinkLabelMod)
        Assert.Equal("数据不能为空!", frm.ErrorProvider1.GetError(Field(frm, "UITB1")))

        Field(frm, "UITB1").Text = "审计"
        RaiseClick(frm.LinkLabelMod)
        ' The role is stored with the typed code and name. ROLE_HS_SYSTEM, which is not set in the
        ' panel, is stored as HS_PUBLIC.
        Assert.Equal("审计", Scalar("select ROLE_NAME from TROLE where ROLE_CODE='AUDIT'"))
        Assert.Equal("HS_PUBLIC", Scalar("select ROLE_HS_SYSTEM from TROLE where ROLE_CODE='AUDIT'"))
        Assert.Equal(5, frm.DVData.Rows.Count)
        ' The grid gains the new row and makes it current, showing HS_PUBLIC by its display name
        ' 公共.
        Assert.Equal("公共", frm.DVData.CurrentRow.Cells("核算体系").Value)

        ' Saving the same code AUDIT again fails the uniqueness check on UITB0, so the count of
        ' AUDIT rows stays 1.
        Field(frm, "UITB1").Text = "另一个"
        RaiseClick(frm.LinkLabelMod)
        Assert.Equal("该数值已经存在且不能重复输入，请修改后重试！", frm.ErrorProvider1.GetError(Field(frm, "UITB0")))
        Assert.Equal("1", Scalar("select count(*) from TROLE where ROLE_CODE='AUDIT'"))
    End Sub

    <Fact>
    Public Sub AddOnATreeAddsTheNodeUnderItsParent()
        Dim frm As frmMainBasicData = OpenScreen("部门管理", "1.2.1.1")
        ' The tree screen opens in add mode, so the fields are filled without pressing TBNew.
        Field(frm, "UITB0").Text = "D0008"
        Field(frm, "UITB1").Text = "上海办事处"
        Dim parent As ComboBoxTreeView = Field(frm, "UICT2")
        ' The parent picked in UICT2 is stored by its id in DEPARTMENT_PARENT_DEPT. The tree then
        ' shows the new node as the first child of that parent.
        parent.SelectNode(FindNode(parent.TreeView.Nodes, "华东销售部"))
        RaiseClick(frm.LinkLabelMod)
        Assert.Equal("D0005", Scalar("select DEPARTMENT_PARENT_DEPT from TDEPARTMENT where DEPARTMENT_CODE='D0008'"))
        Assert.Equal("上海办事处(D0008)", FindNode(frm.TreeView.Nodes, "华东销售部").Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub EditFillsThePanelFromTheRowAndSavesIt()
        Dim frm As frmMainBasicData = OpenScreen("用户管理", "1.12.1.1")
        SelectRow(frm, "用户名", "李四")
        ' TBModify fills the panel from the current row. UICT3 shows the department by name, while
        ' the row stores its id.
        frm.TBModify.PerformClick()
        Assert.Equal("u002", Field(frm, "UITB0").Text)
        Assert.Equal("人事部", Field(frm, "UICT3").Text)
        Field(frm, "UITB2").Text = "李四四"
        Dim dept As ComboBoxTreeView = Field(frm, "UICT3")
        dept.SelectNode(FindNode(dept.TreeView.Nodes, "财务部"))
        ' In edit mode LinkLabelQuery saves. The picked node stores its id D0002, and the current
        ' grid row is updated in place without a reload.
        RaiseClick(frm.LinkLabelQuery)
        Assert.Equal("李四四", Scalar("select USER_NAME from TUSER where USER_ID='u002'"))
        Assert.Equal("D0002", Scalar("select USER_DEPARTMENT from TUSER where USER_ID='u002'"))
        Assert.Equal("李四四", frm.DVData.CurrentRow.Cells("用户名").Value)
    End Sub

    <Fact>
    Public Sub DeleteRunsTheConfiguredStatementsButKeepsTheBuiltInRoles()
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        ' The ADMIN role is refused with a message, and its row stays.
        SelectRow(frm, "角色编码", "ADMIN")
        frm.TBDel.PerformClick()
        Assert.Equal("此角色不能被删除！", mMessages(mMessages.Count - 1))
        Assert.Equal("1", Scalar("select count(*) from TROLE where ROLE_ID='ADMIN'"))

        ' FINANCE is R0001. Its delete also removes its TROLE_USER rows through the statements
        ' configured for this screen, leaving 3 rows in the grid.
        SelectRow(frm, "角色编码", "FINANCE")
        frm.TBDel.PerformClick()
        Assert.Null(Scalar("select ROLE_ID from TROLE where ROLE_ID='R0001'"))
        Assert.Null(Scalar("select ROLEU_USER from TROLE_USER where ROLEU_ROLE='R0001'"))
        Assert.Equal(3, frm.DVData.Rows.Count)
    End Sub

    <Fact>
    Public Sub ExportWritesTheListToTheChosenFile()
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        ' A GUID in the name keeps runs from clashing over the same temp file.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "basicdata-" & Guid.NewGuid.ToString("N") & ".xls")
        ' The dialog's file list fills in the background; the dialog is answered once it has settled.
        Dim seen As Date = Date.MaxValue
        ' seen records the first tick that sees the save dialog. The match holds only a second
        ' after that, once the dialog has settled.
        WhenShown(Function(f)
                      If f.GetType.Name <> "DialogForm" Then Return False
                      If seen = Date.MaxValue Then seen = Now
                      Return Now > seen.AddSeconds(1)
                  End Function,
                  Sub(f)
                      For Each c As Control In f.Controls
                          ' The file-name box is taken to be the ComboBox whose text ends in .xls,
                          ' i.e. the suggested name. It is replaced with the full temp path before
                          ' Save is clicked.
                          If TypeOf c Is ComboBox AndAlso c.Text.EndsWith(".xls") Then c.Text = file
                      Next
                      For Each c As Control In f.Controls
                          If TypeOf c Is Button AndAlso c.Text = "Save" Then CType(c, Button).PerformClick()
                      Next
                  End Sub)
        ' The file is read as soon as the click returns, which relies on the dialog being answered
        ' and the export written before PerformClick comes back.
        frm.ToolStripButtonExcel.PerformClick()
        Dim lines() As String = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        ' The export is tab-separated text headed by the visible columns only (角色ID is left out).
        ' Five lines are the header plus the four roles, and codes show by display name, such as
        ' 公共.
        Assert.Equal("角色编码" & vbTab & "角色名称" & vbTab & "说明" & vbTab & "核算体系" & vbTab & "启用", lines(0))
        Assert.Equal(5, lines.Length)
        Assert.Contains("FINANCE" & vbTab & "财务人员" & vbTab & "报销审核与付款" & vbTab & "公共" & vbTab & "Y", lines)
    End Sub

    <Fact>
    Public Sub TreesExpandCollapseFindAndShowDisabledItems()
        Dim frm As frmMainBasicData = OpenScreen("职位管理", "1.2.1.6")
        Dim root As TreeNode = FindNode(frm.TreeView.Nodes, "总经理")
        ' LinkLabel2 collapses every node and LinkLabel1 expands them again.
        RaiseLinkClicked(frm.LinkLabel2)
        Assert.False(root.IsExpanded)
        RaiseLinkClicked(frm.LinkLabel1)
        Assert.True(root.IsExpanded)

        frm.TextBox1.Text = "会计"
        ' LinkLabel3 searches for the text in TextBox1 and selects the matching node.
        RaiseLinkClicked(frm.LinkLabel3)
        Assert.Equal("会计(H0004)", frm.TreeView.SelectedNode.Text)

        ' Disabled items such as 出纳 are not loaded until CheckBoxActive is checked. They then
        ' appear in DarkGray, and the caption counts all THEADSHIP rows.
        Assert.Null(FindNode(frm.TreeView.Nodes, "出纳"))
        frm.CheckBoxActive.Checked = True
        Assert.Equal(Color.DarkGray, FindNode(frm.TreeView.Nodes, "出纳").ForeColor)
        Assert.Equal("是否包括禁用项(总 " & Scalar("select count(*) from THEADSHIP") & ")", frm.CheckBoxActive.Text)
    End Sub

    <Fact>
    Public Sub UsersGetRolesAndPostsThatTheNextLoginShows()
        Dim frm As frmMainBasicData = OpenScreen("用户管理", "1.12.1.1")
        SelectRow(frm, "用户名", "李四")
        ' tick waits for the check tree to finish loading, checks one node found by prefix and
        ' confirms with TBCheck.
        Dim tick As Action(Of Form, String) = Sub(f, text)
                                                  Dim tc As frmTreeviewCheck = f
                                                  Pump(Function() Not tc.PictureBox2.Visible)
                                                  FindNode(tc.TreeView.Nodes, text).Checked = True
                                                  tc.TBCheck.PerformClick()
                                              End Sub
        ' Each watcher is armed before its click, because the click opens frmTreeviewCheck modally
        ' and does not return until the dialog is answered.
        WhenShown(Function(f) TypeOf f Is frmTreeviewCheck, Sub(f) tick(f, "审批人"))
        ' ToolStripButton1 assigns roles and ToolStripButton2 assigns posts to the selected user,
        ' u002.
        frm.ToolStripButton1.PerformClick()
        WhenShown(Function(f) TypeOf f Is frmTreeviewCheck, Sub(f) tick(f, "会计"))
        frm.ToolStripButton2.PerformClick()

        ' u002 is made the current user for getUserRoles. The menu is cleared first, so Pump can
        ' tell when the new items have arrived.
        sysParams(1) = "u002"
        G_Main.RolesToolStripMenuItem.DropDownItems.Clear()
        G_Main.getUserRoles()
        Pump(Function() G_Main.RolesToolStripMenuItem.DropDownItems.Count > 0)
        Dim roles As New System.Collections.Generic.List(Of String)
        For Each item As ToolStripItem In G_Main.RolesToolStripMenuItem.DropDownItems
            roles.Add(item.Text)
        Next
        ' u002's seeded role 普通用户 is listed first, then the 审批人 role just added; the new post 会计
        ' is first among the posts.
        Assert.Equal(New String() {"普通用户", "审批人"}, roles.ToArray)
        Assert.Equal("会计", G_Main.HeadshipToolStripMenuItem.DropDownItems(0).Text)
    End Sub

    <Fact>
    Public Sub RoleObjectTreesLoadAndSave()
        ' The dialog is built directly for the DEPARTMENT_OBJECT catalogue, with mValue set to the
        ' role R0001 whose departments it edits.
        Dim tc As New frmTreeviewCheck("DEPARTMENT_OBJECT", "")
        tc.mValue = "R0001"
        tc.Show()
        Pump(Function() Not tc.PictureBox2.Visible)
        Assert.Equal("财务部(D0002)", tc.TreeView.Nodes(0).Nodes(0).Text)
        ' Checking 销售部 stores two DEPT rows for R0001: D0004 itself and its child D0005.
        FindNode(tc.TreeView.Nodes, "销售部").Checked = True
        tc.TBCheck.PerformClick()
        ' booOK reports that TBCheck saved.
        Assert.True(tc.booOK)
        Assert.Equal("2", Scalar("select count(*) from TROLE_OBJ where ROLEO_ROLE='R0001' and ROLEO_OBJECT_CATALOG='DEPT' and ROLEO_OBJECT in ('D0004','D0005')"))
    End Sub

    <Fact>
    Public Sub GdimValueReplacesTheVariablesInPlace()
        ' getGdimValue takes the site from sysParams(0), the user from sysParams(1) and the
        ' accounting system from sysParams(5).
        sysParams(0) = "S0001" : sysParams(1) = "u001" : sysParams(5) = "HS_PUBLIC"
        Dim sql As String = "select * from T where a='$G_SITE' and b='$G_HS' and c='$G_USER' and d='$G_BILL_ID' and e='$G_DEL_VALUE' and f=$G_YEAR"
        ' The delete value's quote is doubled (O'K becomes O''K) so it stays inside its SQL
        ' literal, and $G_YEAR becomes the current year. sql is changed in place, by reference,
        ' and the same text is also returned.
        Dim result As String = getGdimValue(sql, "B1", "O'K")
        Assert.Equal("select * from T where a='S0001' and b='HS_PUBLIC' and c='u001' and d='B1' and e='O''K' and f=" & Now.Year, sql)
        Assert.Equal(sql, result)
    End Sub

    <Fact>
    Public Sub QuerySqlIsBuiltFromThePanel()
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        frm.TBQuery.PerformClick()
        Field(frm, "UITB0").Text = "FIN"
        ' A multi-value field splits on commas, trims and quotes each part, so "HS_PUBLIC, HS_X"
        ' becomes in ('HS_PUBLIC','HS_X').
        Field(frm, "UISC2").Text = "HS_PUBLIC, HS_X"
        RaiseClick(frm.LinkLabelNew)
        ' The built query is kept in the private field mSqlQueryValue. It wraps the base query as
        ' T, starts with where 1=1 so each criterion is appended as " and …", and ends with the
        ' screen's order by.
        Dim sql As String = GetType(frmMainBasicData).GetField("mSqlQueryValue", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm).ToString
        Assert.Contains(" T where 1=1 ", sql)
        Assert.Contains(" and (ROLE_CODE like '%FIN%') ", sql)
        Assert.Contains(" and ROLE_HS_SYSTEM in ('HS_PUBLIC','HS_X') ", sql)
        Assert.EndsWith(" order by role_code", sql)
        Assert.Equal(1, frm.DVData.Rows.Count)
    End Sub

    <Fact>
    Public Sub DeleteStatementsTakeTheRowKeyAsDelValue()
        Dim roles As String = Scalar("select count(*) from TROLE")
        ' The role key contains a quote, which checks that the row key reaches the configured
        ' delete statements properly escaped as $G_DEL_VALUE.
        AppDB.ExecuteSql(sysParams, "insert into TROLE (ROLE_ID, ROLE_CODE, ROLE_NAME, ROLE_ACTIVE, ROLE_HS_SYSTEM) values ('O''NEIL', 'ONEIL', '奥尼尔', 'Y', 'HS_PUBLIC')")
        AppDB.ExecuteSql(sysParams, "insert into TROLE_OBJ (ROLEO_ROLE, ROLEO_OBJECT, ROLEO_OBJECT_CATALOG) values ('O''NEIL', 'D0001', 'DEPT')")
        Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
        SelectRow(frm, "角色编码", "ONEIL")
        frm.TBDel.PerformClick()
        Assert.Null(Scalar("select ROLE_ID from TROLE where ROLE_CODE='ONEIL'"))
        ' The delete also clears the role's TROLE_OBJ rows, and the role count returns to what it
        ' was before the insert.
        Assert.Null(Scalar("select ROLEO_ROLE from TROLE_OBJ where ROLEO_OBJECT_CATALOG='DEPT'"))
        Assert.Equal(roles, Scalar("select count(*) from TROLE"))

        ' On a tree it is the picked node's ID, and only a node without children goes.
        G_Main.showfrmMainBasicData("职位管理", "1.2.1.6")
        Dim tree As frmMainBasicData = G_Main.ActiveMdiChild
        Pump(Function() tree.TreeView.Nodes.Count > 0)
        Dim posts As Integer = CInt(Scalar("select count(*) from THEADSHIP"))
        ' 财务经理 has child nodes, so the delete is refused with a message.
        tree.TreeView.SelectedNode = FindNode(tree.TreeView.Nodes, "财务经理")
        tree.TBDel.PerformClick()
        Assert.Equal("下面还有子项目，不能删除，请先删除子项！", mMessages(mMessages.Count - 1))
        ' 会计 is a leaf: its THEADSHIP row and its node both go, leaving one post fewer.
        tree.TreeView.SelectedNode = FindNode(tree.TreeView.Nodes, "会计")
        tree.TBDel.PerformClick()
        Assert.Null(Scalar("select HEADSHIP_ID from THEADSHIP where HEADSHIP_ID='H0004'"))
        Assert.Null(FindNode(tree.TreeView.Nodes, "会计"))
        Assert.Equal((posts - 1).ToString, Scalar("select count(*) from THEADSHIP"))
    End Sub

    <Fact>
    Public Sub DataShowCountLimitsTheListedRows()
        ' DataShowCount caps the listed rows both when the screen opens and after a query. Finally
        ' puts 0 back, the value the other tests run with.
        iExcel.My.Settings.DataShowCount = 2
        Try
            Dim frm As frmMainBasicData = OpenScreen("角色管理", "1.1.1.3")
            Assert.Equal(2, frm.DVData.Rows.Count)
            frm.TBQuery.PerformClick()
            RaiseClick(frm.LinkLabelNew)
            Assert.Equal(2, frm.DVData.Rows.Count)
        Finally
            iExcel.My.Settings.DataShowCount = 0
        End Try
    End Sub

End Class
