Imports System.Reflection

''' <summary>
''' Screen configuration: DataConfig (in frmDataConfig, as TBConfig opens it) saving each tab's
''' TB_* rows, frmAssData's lookup sources opened from "增加辅数", and the root user's way in.
''' </summary>
Public Class ScreenConfigurationTests
    Implements IDisposable

    ''' <summary>
    ''' Texts of every message box shown during a test, in order; asserts compare the whole list, so
    ''' an extra box fails the test.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Polls every 50 ms; it ticks only while messages are pumped, such as inside a modal box's own
    ''' loop.
    ''' </summary>
    Private ReadOnly Answerer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' How each message box is answered; a test may change it before a box shows.
    ''' </summary>
    Private Answer As DialogResult = DialogResult.OK
    ''' <summary>
    ''' Kept so Dispose can close the configuration window a test opened.
    ''' </summary>
    Private Config As frmDataConfig

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets a fresh account set, a new main
    ''' window and its own answerer; sysParams gets the values a login would set, since no login
    ''' happens here.
    ''' </summary>
    Public Sub New()
        FreshAccountSet()
        G_Main = New frmMain()
        sysParams(0) = "S0001" : sysParams(1) = "admin" : sysParams(5) = "HS_PUBLIC"
        ' Answers each message box the code shows and keeps its text.
        AddHandler Answerer.Tick, Sub()
                                      For Each f As Form In Application.OpenForms
                                          If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                              ' The box's text is read from its private
                                              ' msgbox_text field through reflection.
                                              Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                                              f.DialogResult = Answer
                                              ' One box is answered per tick; a second box waits
                                              ' for a later tick.
                                              Exit For
                                          End If
                                      Next
                                  End Sub
        Answerer.Start()
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test; the answerer is stopped first so it no longer reaches
    ''' into forms being torn down.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Stop()
        If Config IsNot Nothing Then Config.Dispose()
        G_Main.Dispose()
    End Sub

    ''' <summary>Opens the configuration of a screen as frmMainBasicData's TBConfig does.</summary>
    Private Function OpenConfig(ByVal uiid As String) As DataConfig
        ' mUIID is set and showDataConfig called before Show, in the same order as TBConfig;
        ' showDataConfig fills the tabs for that screen id, so the id must come first.
        Config = New frmDataConfig
        Config.DataConfig1.mUIID = uiid
        Config.DataConfig1.showDataConfig()
        Config.Show()
        Return Config.DataConfig1
    End Function

    ''' <summary>
    ''' Sets the current cell and then raises the protected OnCellDoubleClick through reflection;
    ''' the tabs respond to a cell double-click, after which the test sets the matching combo box.
    ''' </summary>
    Private Shared Sub DoubleClickCell(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        grid.CurrentCell = grid(col, row)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, New Object() {New DataGridViewCellEventArgs(col, row)})
    End Sub

    ''' <summary>
    ''' Runs a select with the current sysParams and returns the rows of its first table.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As DataRowCollection
        Return DBBase.AppDB.getDataSet(sysParams, sql).Tables(0).Rows
    End Function

    <Fact>
    Public Sub BaseSqlIsSavedByApply()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        Assert.Equal("1.2.1.1", dc.TextBoxUIID.Text)
        Dim seeded As String = "select * from (select d.*, p.DEPARTMENT_NAME as PARENT_NAME, h.HSS_NAME from TDEPARTMENT d left join TDEPARTMENT p on d.DEPARTMENT_PARENT_DEPT = p.DEPARTMENT_ID left join THS_SYSTEM h on d.DEPARTMENT_HS_SYSTEM = h.HSS_ID) T where 1=1 order by department_code"
        Assert.Equal(seeded, dc.texteditor1.Text)
        dc.texteditor1.Text = seeded.Replace("where 1=1", "where department_active='Y'")
        ' Button1 applies the data-source tab, saving to TB_SQL with one message.
        dc.Button1.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Assert.Equal(seeded.Replace("where 1=1", "where department_active='Y'"), Rows("select BS_SQL from TB_SQL where BS_UID='1.2.1.1'")(0)(0))
    End Sub

    <Fact>
    Public Sub TheRootUserGetsTheConfigurationGate()
        ' Cleared so the visible button comes from this login, not from a value left by an earlier
        ' test.
        G_USER_TYPE = ""
        Dim driver As New Timer With {.Interval = 50}
        AddHandler driver.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim lg As frmLG = TryCast(f, frmLG)
                                        ' The login window is driven only once its Timer1 runs,
                                        ' after its own start-up; the driver is stopped first so
                                        ' it types only once.
                                        If lg IsNot Nothing AndAlso lg.Timer1.Enabled Then
                                            driver.Stop()
                                            lg.ComboBoxUserName.Text = "admin"
                                            lg.PasswordTextBox.Text = "admin"
                                            lg.OK.PerformClick()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        driver.Start()
        G_Main.Show()
        ' my applications fills only after a login, so this wait ends only if the login went
        ' through.
        Pump(Function() G_Main.UserApply1.ListView1.Items.Count > 0)
        ' frmMainBasicData.Trees.vb shows TBConfig while this button is visible.
        Assert.True(G_Main.ToolStripButton1.Visible)
    End Sub

    <Fact>
    Public Sub TheRootUserConfiguresAScreenOpenedFromMyApplications()
        ' Logs in as admin and opens 角色管理 from "my applications".
        Dim driver As New Timer With {.Interval = 50}
        ' Set before each TBConfig click; a configuration window seen while it is Nothing is left
        ' alone.
        Dim configure As Action(Of DataConfig) = Nothing
        AddHandler driver.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim lg As frmLG = TryCast(f, frmLG)
                                        ' This driver keeps running after the login, because it
                                        ' must also handle the configuration windows opened later.
                                        If lg IsNot Nothing AndAlso lg.Timer1.Enabled Then
                                            lg.ComboBoxUserName.Text = "admin"
                                            lg.PasswordTextBox.Text = "admin"
                                            lg.OK.PerformClick()
                                            Exit For
                                        End If
                                        Dim cfg As frmDataConfig = TryCast(f, frmDataConfig)
                                        If cfg IsNot Nothing AndAlso cfg.Visible AndAlso configure IsNot Nothing Then
                                            ' Taken and cleared before it runs, so a later tick
                                            ' during its message boxes cannot run it again.
                                            Dim act As Action(Of DataConfig) = configure
                                            configure = Nothing
                                            act(cfg.DataConfig1)
                                            cfg.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        driver.Start()
        G_Main.Show()
        ' Both the basic data and my applications must be ready before an entry is opened.
        Pump(Function() G_Main.BasicDataDS IsNot Nothing AndAlso G_Main.UserApply1.ListView1.Items.Count > 0)
        For Each item As ListViewItem In G_Main.UserApply1.ListView1.Items
            ' Only 角色管理 stays selected; the protected OnClick raised next opens the selected
            ' entry.
            item.Selected = (item.Text = "角色管理")
        Next
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(G_Main.UserApply1.ListView1, New Object() {EventArgs.Empty})
        Dim frm As frmMainBasicData = G_Main.ActiveMdiChild
        ' The fresh set holds four roles; the narrower select below keeps two of them.
        Pump(Function() frm.ToolStripStatusLabel1.Text = "记录数: 4")
        Assert.True(frm.TBConfig.Visible)

        ' 数据源: a narrower select, then 应用; the screen lists through its own columns.
        configure = Sub(dc)
                        ' Only the where clause is replaced, so the rest of the seeded select is
                        ' kept.
                        dc.texteditor1.Text = dc.texteditor1.Text.Replace("where 1=1", "where ROLE_CODE like 'A%'")
                        dc.Button1.PerformClick()
                    End Sub
        frm.TBConfig.PerformClick()
        Pump(Function() frm.ToolStripStatusLabel1.Text = "记录数: 2")
        ' Row 1's role code is found through the grid's caption column "角色编码", not the field name.
        Assert.Equal("APPROVER", frm.DVData(frm.DVData.Columns("角色编码").Index, 1).Value)

        ' 显示设置: the caption of ROLE_NAME (row 2), then 应用.
        configure = Sub(dc)
                        dc.tabControlMain.SelectedTab = dc.TabPage2
                        ' Column 10 of DVMtList holds the caption and row 2 is ROLE_NAME; Button4
                        ' applies this tab.
                        dc.DVMtList(10, 2).Value = "名称"
                        dc.Button4.PerformClick()
                    End Sub
        frm.TBConfig.PerformClick()
        ' The new caption replaces the old column rather than standing next to it.
        Pump(Function() frm.DVData.Columns.Contains("名称"))
        Assert.False(frm.DVData.Columns.Contains("角色名称"))
        ' Two applies gave two messages and nothing else showed.
        Assert.Equal({"应用保存成功!", "应用保存成功!"}, Messages)
        driver.Stop()
    End Sub

    <Fact>
    Public Sub ColumnCaptionWidthColourAndVisibilityAreSaved()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage2
        ' Row 2 is USER_NAME; caption goes in column 10, width in column 4, and colour through a
        ' double-click on column 5.
        Dim row As Integer = 2
        Assert.Equal("USER_NAME", dc.DVMtList(1, row).Value)
        dc.DVMtList(10, row).Value = "姓名"
        dc.DVMtList(4, row).Value = "3"
        DoubleClickCell(dc.DVMtList, 5, row)
        dc.ComboBoxColor.SelectedItem = "Yellow"
        ' Row 3's visibility is switched through ComboBoxYN after a double-click on its column 3.
        DoubleClickCell(dc.DVMtList, 3, row + 1)
        dc.ComboBoxYN.SelectedItem = "N"
        dc.Button4.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BF_LANG_GB, BF_WIDTH, BF_BACKCOLOR, BF_VISUAL from TB_FIELD where BF_UIID='1.12.1.1' order by BF_INDEX")
        ' Nine column rows, ordered by BF_INDEX so saved(2) is the edited row.
        Assert.Equal(9, saved.Count)
        ' Row 2 keeps visibility Y; only row 3 was switched off.
        Assert.Equal({"姓名", "3", "Yellow", "Y"}, Array.ConvertAll(saved(2).ItemArray, Function(v) v.ToString()))
        Assert.Equal("N", saved(3)("BF_VISUAL"))
    End Sub

    <Fact>
    Public Sub ARowWithoutAFieldIsLeftOutAndTheOtherColumnsStay()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage2
        ' A width typed into the new-entry row commits a row whose field name is empty.
        dc.DVMtList.Rows.Add()
        dc.DVMtList(4, dc.DVMtList.RowCount - 2).Value = "5"
        dc.Button4.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        ' Still nine rows: the empty-named row was not saved and none of the others were lost.
        Assert.Equal(9, Rows("select * from TB_FIELD where BF_UIID='1.12.1.1'").Count)
    End Sub

    <Fact>
    Public Sub QueryFieldIsSaved()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage3
        ' Button7 adds a query row; its field is chosen through ComboBoxField after a
        ' double-click, with items written as "field|caption", and Button9 saves the tab.
        dc.Button7.PerformClick()
        DoubleClickCell(dc.DVQuery, 1, 2)
        dc.ComboBoxField.SelectedItem = "DEPARTMENT_CODE|部门编码"
        dc.Button9.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        ' Three rows, the added one with the screen's two.
        Assert.Equal(3, Rows("select * from TB_QUERY where BQ_UIID='1.2.1.1'").Count)
        Dim saved As DataRowCollection = Rows("select BQ_FIELD, BQ_FIELD_TYPE, BQ_COMPARE, BQ_CONTROL_TYPE from TB_QUERY where BQ_UIID='1.2.1.1' and BQ_FIELD='DEPARTMENT_CODE'")
        ' The code filled in the field type, compare sign and control type as Text, "=" and
        ' TextBox.
        Assert.Equal({"DEPARTMENT_CODE", "Text", "=", "TextBox"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub AddEditFieldIsSaved()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage4
        ' Table and key are set before Button15 adds a field row; with no key the same button is
        ' refused in a later test.
        dc.ComboBoxNewTable.Text = "TDEPARTMENT"
        dc.ComboBoxNewKey.SelectedItem = "DEPARTMENT_ID"
        dc.Button15.PerformClick()
        ' Row 5 is the added row; BN_FIELD_NAME is saved as the field name, not the caption after
        ' "|".
        DoubleClickCell(dc.DVNew, 1, 5)
        dc.ComboBoxNewField.SelectedItem = "DEPARTMENT_ID|部门ID"
        dc.Button17.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Assert.Equal(6, Rows("select * from TB_NEW where BN_UIID='1.2.1.1'").Count)
        Dim saved As DataRowCollection = Rows("select BN_FIELD, BN_FIELD_NAME, BN_CONTROL_TYPE, BN_OBJECT_TABLE, BN_OBJECT_KEY from TB_NEW where BN_UIID='1.2.1.1' and BN_FIELD='DEPARTMENT_ID'")
        Assert.Equal({"DEPARTMENT_ID", "DEPARTMENT_ID", "TextBox", "TDEPARTMENT", "DEPARTMENT_ID"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub DeleteStatementIsSaved()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage6
        dc.ComboBoxDelTable.Text = "TDEPARTMENT"
        dc.ComboBoxDelField.SelectedItem = "DEPARTMENT_ID"
        ' Choosing table and field writes the delete statement at once, with $G_DEL_VALUE left in
        ' its text.
        Assert.Equal("delete from TDEPARTMENT where DEPARTMENT_ID='$G_DEL_VALUE'", dc.TextEditorControlDel.Text)
        ' Only one message follows the two clicks.
        dc.Button30.PerformClick()
        dc.Button31.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BD_SQL, BD_TABLE, BD_FIELD from TB_DEL where BD_UIID='1.2.1.1'")
        Assert.Equal({"delete from TDEPARTMENT where DEPARTMENT_ID='$G_DEL_VALUE'", "TDEPARTMENT", "DEPARTMENT_ID"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub ChartIsSaved()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage5
        ' Button25 adds a chart row; its name goes in column 1 and its group field is chosen after
        ' a double-click on column 3.
        dc.Button25.PerformClick()
        dc.DVChart(1, 0).Value = "按部门"
        DoubleClickCell(dc.DVChart, 3, 0)
        ' This item has an empty caption after "|"; the code saves the display field as
        ' USER_DEPARTMENT, the type as BarChart and the data type as SumValue.
        dc.ComboBoxChartField.SelectedItem = "USER_DEPARTMENT|"
        dc.Button27.PerformClick()
        Assert.Equal({"应用保存成功!"}, Messages)
        Dim saved As DataRowCollection = Rows("select BC_NAME, BC_TYPE, BC_GROUP, BC_DISPLAY, BC_DATA_TYPE from TB_CHART where BC_UIID='1.12.1.1'")
        Assert.Equal({"按部门", "BarChart", "USER_DEPARTMENT", "USER_DEPARTMENT", "SumValue"}, Array.ConvertAll(saved(0).ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub LookupSourceIsKeptInFrmAssDataAndUsedByAnAddEditField()
        Dim dc As DataConfig = OpenConfig("1.12.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage4
        ' Stays -1 if the lookup window never showed.
        Dim previewed As Integer = -1
        Dim driver As New Timer With {.Interval = 50}
        AddHandler driver.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        Dim ass As frmAssData = TryCast(f, frmAssData)
                                        If ass IsNot Nothing AndAlso ass.Visible Then
                                            ' Stopped before driving the window, so ticks during
                                            ' its message boxes do not drive it again.
                                            driver.Stop()
                                            ass.TextBoxName.Text = "部门(列表)"
                                            ass.ComboBoxType.SelectedItem = "CombBox"
                                            ass.ComboBoxTable.SelectedItem = "TDEPARTMENT"
                                            ass.ComboBoxValue.SelectedItem = "DEPARTMENT_ID"
                                            ass.ComboBoxName.SelectedItem = "DEPARTMENT_NAME"
                                            ' Button1 tests the source, filling ComboBoxApp with
                                            ' its preview.
                                            ass.Button1.PerformClick()
                                            ' Six preview entries.
                                            previewed = ass.ComboBoxApp.Items.Count
                                            ' The link is clicked by raising its protected
                                            ' OnLinkClicked through reflection.
                                            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ass.LinkLabel1, New Object() {New LinkLabelLinkClickedEventArgs(ass.LinkLabel1.Links(0))})
                                            ass.OK.PerformClick()
                                            ass.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
        driver.Start()
        ' Button22 opens frmAssData and the driver works it while it is shown, so the asserts
        ' below run after it closed.
        dc.Button22.PerformClick()
        Assert.Equal(6, previewed)
        Assert.Equal({"测试通过!", "操作完成!"}, Messages)
        Dim source As DataRow = Rows("select BD_ID, BD_TYPE, BD_SQL from TB_ASS_DATA where BD_NAME='部门(列表)'")(0)
        ' The built source selects the value and name columns with "where 1=1" appended.
        Assert.Equal("select DEPARTMENT_ID,DEPARTMENT_NAME from TDEPARTMENT where 1=1", source("BD_SQL"))

        ' The users' department field (row 3, a ComboTree on "部门") becomes a list on the new source.
        Assert.Equal("USER_DEPARTMENT", dc.DVNew(1, 3).Value)
        ' Column 4 takes the control type and column 5 the source, picked by its BD_ID as the
        ' combo's value.
        DoubleClickCell(dc.DVNew, 4, 3)
        dc.ComboBoxNewControl.SelectedItem = "CombBox"
        DoubleClickCell(dc.DVNew, 5, 3)
        dc.ComboBoxAssData.SelectedValue = source("BD_ID").ToString()
        dc.Button17.PerformClick()
        Dim saved As DataRow = Rows("select BN_FIELD, BN_CONTROL_TYPE, BN_DATA_TYPE, BN_DATA_TYPEID from TB_NEW where BN_UIID='1.12.1.1' and BN_FIELD='USER_DEPARTMENT'")(0)
        ' BN_DATA_TYPE holds the source's name and BN_DATA_TYPEID its id.
        Assert.Equal({"USER_DEPARTMENT", "CombBox", "部门(列表)", source("BD_ID").ToString()}, Array.ConvertAll(saved.ItemArray, Function(v) v.ToString()))
    End Sub

    <Fact>
    Public Sub AddingAFieldWithNoKeyFieldGivesTheCodesMessage()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage4
        dc.ComboBoxNewTable.Text = "TDEPARTMENT"
        ' With an empty key Button15 refuses with a single message and adds no row.
        dc.ComboBoxNewKey.Text = ""
        dc.Button15.PerformClick()
        Assert.Equal({"字段不能为空！"}, Messages)
        ' Six rows, the tab's count before any add, the new-entry row included.
        Assert.Equal(6, dc.DVNew.RowCount)
    End Sub

    <Fact>
    Public Sub SavingATabReplacesThatScreensRowsOnly()
        Dim dc As DataConfig = OpenConfig("1.2.1.1")
        dc.tabControlMain.SelectedTab = dc.TabPage3
        Assert.Equal(3, dc.DVQuery.RowCount)
        ' Row 0 is selected so Button10 removes it; Button9 then saves the one row left.
        dc.DVQuery.CurrentCell = dc.DVQuery(1, 0)
        dc.Button10.PerformClick()
        dc.Button9.PerformClick()
        Assert.Equal("DEPARTMENT_HS_SYSTEM", Rows("select BQ_FIELD from TB_QUERY where BQ_UIID='1.2.1.1'")(0)(0))
        Assert.Equal(1, Rows("select * from TB_QUERY where BQ_UIID='1.2.1.1'").Count)
        ' Another screen's three query rows are untouched.
        Assert.Equal(3, Rows("select * from TB_QUERY where BQ_UIID='1.1.1.3'").Count)
    End Sub

    <Fact>
    Public Sub AScreenWithNoColumnRowsGetsThemFromItsSql()
        ' With the screen's column rows gone, opening the configuration makes them again from the
        ' screen's SQL.
        DBBase.AppDB.ExecuteSql(sysParams, "delete from TB_FIELD where BF_UIID='1.2.1.1'")
        OpenConfig("1.2.1.1")
        Dim made As DataRowCollection = Rows("select BF_NAME, BF_VISUAL from TB_FIELD where BF_UIID='1.2.1.1' order by BF_NAME")
        Assert.Equal(8, made.Count)
        ' Visible where the SQL names the field (all but DEPARTMENT_ACTIVE), left out elsewhere.
        For Each r As DataRow In made
            Assert.Equal(If(r("BF_NAME").ToString() = "DEPARTMENT_ACTIVE", "排除", "Y"), r("BF_VISUAL"))
        Next
    End Sub

    <Fact>
    Public Sub AScreenWhoseSqlFailsStillOpens()
        ' Pointing the screen at a table that does not exist makes its SQL fail when the
        ' configuration opens.
        DBBase.AppDB.ExecuteSql(sysParams, "update TB_SQL set BS_SQL='select * from TNOSUCH' where BS_UID='1.12.3.2'")
        Dim dc As DataConfig = OpenConfig("1.12.3.2")
        Assert.Single(Messages)
        ' The single message ends with the method's name, and the failing SQL still stands in the
        ' editor.
        Assert.EndsWith("showDataConfig", Messages(0))
        Assert.Equal("select * from TNOSUCH", dc.texteditor1.Text)
        ' The screen's columns are listed all the same, above the grid's new row.
        Assert.Equal(Rows("select * from TB_FIELD where BF_UIID='1.12.3.2'").Count + 1, dc.DVMtList.RowCount)
    End Sub

    <Fact>
    Public Sub APickedColumnShowsItsCaptionForThatTable()
        ' Three captions: one for DEPARTMENT_NAME with no table, one for it on TDEPARTMENT, and
        ' one for DEPARTMENT_ID with no table.
        DBBase.AppDB.ExecuteSql(sysParams, "insert into TUI_LANG_CS (UIL_LANG, UIL_SID, UIL_DESC, UIL_UIID) values ('GB', 'DEPARTMENT_NAME', '名称', ''), ('GB', 'DEPARTMENT_NAME', '部门名称', 'TDEPARTMENT'), ('GB', 'DEPARTMENT_ID', '编号', '')")
        Dim ass As New frmAssData
        ass.Show()
        ass.ComboBoxTable.SelectedItem = "TDEPARTMENT"
        ass.ComboBoxName.SelectedItem = "DEPARTMENT_NAME"
        ass.ComboBoxValue.SelectedItem = "DEPARTMENT_ID"
        ' The table's own caption wins over the general one; DEPARTMENT_ID, having only a general
        ' caption, gets that.
        Assert.Equal("部门名称", ass.Label14.Text)
        Assert.Equal("编号", ass.Label13.Text)
        ' Disposed here, since the class's Dispose closes only Config and the main window.
        ass.Dispose()
    End Sub

End Class
