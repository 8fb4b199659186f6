Imports System.Collections.Generic
Imports System.Linq
Imports DBBase
Imports System.Reflection

''' <summary>
''' The collected data (KehuData → frmMainData → frmSqlConfig) and the custom summaries
''' (UI_NEW_DIY → frmBillExcelDA / frmBillExcelFind / frmBillExcelDataUnion → frmBillExcelSave), on
''' data collected from two templates.
''' </summary>
Public Class CollectedDataTests
    Implements IDisposable

    ''' <summary>
    ''' The context that was current before TwoTemplates installed the Windows Forms one; Dispose
    ''' puts it back. It stays Nothing when a test never calls TwoTemplates.
    ''' </summary>
    Private mContext As Threading.SynchronizationContext

    ''' <summary>
    ''' xUnit disposes the test class after each test, so each test starts again from a fresh
    ''' account set and a new main window.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the tick counter. Otherwise it would keep firing into the next test's message
        ' loop.
        mDialogTimer.Stop()
        ' G_Main is Nothing only if the test failed or ended before TwoTemplates created the main
        ' window.
        If G_Main IsNot Nothing Then G_Main.Dispose()
        ' Restores the context saved in TwoTemplates, so a later test does not inherit the Windows
        ' Forms context installed here.
        Threading.SynchronizationContext.SetSynchronizationContext(mContext)
    End Sub

    ''' <summary>
    ''' A fresh account set with two templates as the template designer saves them: 差旅报销单 (type
    ''' 报销类, one sheet, table 客户化_差旅报销) and 采购申请单 (type 申请类, two sheets, tables
    ''' 客户化_采购申请 and 客户化_采购明细), their tables made with the designer's DDL and a few
    ''' collected rows; then the program starts and admin logs in (the main window hosts the tabs).
    ''' </summary>
    Private Sub TwoTemplates()
        ' The program's workers report back through the window's message loop, as in the program.
        mContext = Threading.SynchronizationContext.Current
        ' With this context, callbacks that workers post to the UI thread run when the message
        ' loop pumps, just as they do in the running program.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        FreshAccountSet()
        ' Shared tail for every template table: the system columns and the closing parenthesis,
        ' with ID_系统 as the autoincrement key. Each create statement below appends it after its
        ' own columns.
        Dim sys As String = ",提单人_系统 varchar(50),提单人部门_系统 varchar(50),提单日期_系统 datetime,单据类型_系统 varchar(50),单据号_系统 varchar(50),单据状态_系统 varchar(50),BILL_ID_系统 varchar(50),ID_系统 autoincrement PRIMARY KEY)"
        AppDB.getDataSet(sysParams, "create table 客户化_差旅报销(部门 varchar(50),类别 varchar(50),金额 float" & sys)
        AppDB.getDataSet(sysParams, "create table 客户化_采购申请(部门 varchar(50),物品 varchar(50),金额 float" & sys)
        AppDB.getDataSet(sysParams, "create table 客户化_采购明细(物品 varchar(50),数量 float" & sys)
        ' Five travel rows. 销售部 has 120+80=200 for 交通 and 300 for 住宿, giving 500 over 3 rows. 财务部
        ' has 50+45.5=95.5 over 2 rows. The summary tests assert exactly these figures.
        For Each r As String In {"销售部;交通;120", "销售部;住宿;300", "销售部;交通;80", "财务部;交通;50", "财务部;餐饮;45.5"}
            Dim v() As String = r.Split(";"c)
            ' Fields are passed as name〓value pairs. 提单人_系统 is filled so the 显示文本 column in
            ' GroupsSumCountAndShowTextAtEveryLevel has a value to show.
            AppDB.AddNew(sysParams, "客户化_差旅报销", "ID_系统", New String() {"部门〓" & v(0), "类别〓" & v(1), "金额〓" & v(2), "提单人_系统〓张三"}, True)
        Next
        ' Two purchase rows. Their (部门, 金额) pairs are distinct from the five travel pairs, so the
        ' union of both tables has 5+2=7 rows.
        AppDB.AddNew(sysParams, "客户化_采购申请", "ID_系统", New String() {"部门〓销售部", "物品〓打印纸", "金额〓200"}, True)
        AppDB.AddNew(sysParams, "客户化_采购申请", "ID_系统", New String() {"部门〓财务部", "物品〓电脑", "金额〓5000"}, True)
        ' One sheet's entry in the template configuration. {0} completes the table name after
        ' 客户化_, and ◆ ends the entry. The two-sheet template concatenates two entries.
        Dim cfg As String = "工作表：0:Sheet1▓独立单元格：▓重复区域：A5:C5▓开始行：5▓结束行：:▓数据表：客户化_{0}▓字段属性：▓模板标识：:▓数据验证：▓数据选取：▓是否只提交当前sheet：0▓初始化数据：▓◆"
        ' FORM_TYPE decides the parent node in the collected-data tree, so 报销类 and 申请类 become the
        ' two top-level nodes.
        AppDB.AddNew(sysParams, "TFORM", "FORM_ID", New String() {"FORM_ID〓F1", "FORM_NAME〓差旅报销单", "FORM_TYPE〓报销类", "FORM_ACTIVE〓Y"}, True)
        AppDB.AddNew(sysParams, "TFORM", "FORM_ID", New String() {"FORM_ID〓F2", "FORM_NAME〓采购申请单", "FORM_TYPE〓申请类", "FORM_ACTIVE〓Y"}, True)
        ' FORMV_XSL holds the workbook name, then ●, then the sheet entries built from cfg.
        AppDB.AddNew(sysParams, "TFORM_VERSION", "FORMV_ID", New String() {"FORMV_FORM_ID〓F1", "FORMV_ACTIVE〓Y", "FORMV_XSL〓a.xls●" & String.Format(cfg, "差旅报销")}, True)
        AppDB.AddNew(sysParams, "TFORM_VERSION", "FORMV_ID", New String() {"FORMV_FORM_ID〓F2", "FORMV_ACTIVE〓Y", "FORMV_XSL〓b.xls●" & String.Format(cfg, "采购申请") & String.Format(cfg, "采购明细")}, True)
        G_Main = New frmMain()
        ' Logs in a few ticks after the login window shows (clicked at once, its report never came).
        Dim loginTick As Integer = mTicks + 5
        ' Registers the login handler before Show, because the login window appears while Show is
        ' running and the handler must already be queued.
        WhenShown(Function(f) TypeOf f Is frmLG AndAlso mTicks > loginTick, Sub(f)
                                                                             Dim lg As frmLG = f
                                                                             lg.ComboBoxUserName.Text = "admin"
                                                                             lg.PasswordTextBox.Text = "admin"
                                                                             lg.OK.PerformClick()
                                                                         End Sub)
        ' While the login window is up, the queued handler's timer fires inside its loop and signs
        ' in as admin.
        G_Main.Show()
        ' The start-up tick (blog tab, start counter) is not part of these jobs.
        G_Main.Timer1.Enabled = False
        ' Reaching this assertion means the login completed and the main window set its title.
        Assert.EndsWith(" - (Demo)", G_Main.Text)
    End Sub

    ''' <summary>A saved summary: the travel costs grouped by department and kind, with the sum and the count of 金额.</summary>
    Private Const TravelSummary As String = "select * from 客户化_差旅报销●部门;部门|类别;类别|▓金额;金额;合计|金额;金额;出现次数|"

    ''' <summary>
    ''' Calls a named instance handler, public or not, by reflection, passing Nothing as sender.
    ''' Tests use it to drive private event handlers directly, without real mouse or keyboard input.
    ''' </summary>
    Private Shared Sub Handler(ByVal target As Object, ByVal name As String, ByVal e As EventArgs)
        target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, New Object() {Nothing, e})
    End Sub

    ''' <summary>
    ''' Returns the last MDI child of type T in G_Main.MdiChildren, or Nothing when none is open.
    ''' </summary>
    Private Shared Function Docked(Of T As Form)() As T
        Return G_Main.MdiChildren.OfType(Of T)().LastOrDefault()
    End Function

    ''' <summary>Clicks the tree node with the given text (a left click, as the panels handle it).</summary>
    Private Shared Sub ClickNode(ByVal owner As Object, ByVal tv As TreeView, ByVal text As String)
        ' FindNode searches the whole tree, so nested nodes are found by text alone.
        Dim node As TreeNode = FindNode(tv.Nodes, text)
        Assert.NotNull(node)
        Handler(owner, "TreeView_NodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order search: a node is checked before its children, and children before
    ''' the next sibling. On duplicate texts the first one met wins; Nothing is returned when no
    ''' node matches.
    ''' </summary>
    Private Shared Function FindNode(ByVal nodes As TreeNodeCollection, ByVal text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim c As TreeNode = FindNode(n.Nodes, text)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    ' Modal dialogs met on a path, each handled in turn when it shows (MsgBox included). Each has
    ' its own timer, so a dialog opened by another's handling is met too; mDialogTimer only keeps
    ' ticking all through a test: under Mono a modal loop with nothing else to do does not wake for
    ' a worker's report.
    Private ReadOnly mDialogs As New Queue(Of Object)
    ''' <summary>
    ''' Only counts ticks (see mDialogTimer_Tick). Its running keeps a modal loop waking while
    ''' handlers wait.
    ''' </summary>
    Private WithEvents mDialogTimer As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Texts of the message boxes closed by WhenMessage, in the order they appeared.
    ''' </summary>
    Private ReadOnly mSeen As New List(Of String)
    ''' <summary>
    ''' Tick count of mDialogTimer, used by TwoTemplates to delay the login.
    ''' </summary>
    Private mTicks As Integer

    ''' <summary>
    ''' Registers a one-shot handler. Its token joins mDialogs, and its own 50 ms timer acts only
    ''' while that token is at the head of the queue. Handlers therefore fire in the order they were
    ''' registered, even if several matching forms are already open.
    ''' </summary>
    Private Sub WhenShown(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim token As New Object
        mDialogs.Enqueue(token)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' Any other handler still ahead in the queue blocks this one. An
                               ' empty queue means the handler has already run.
                               If mDialogs.Count = 0 OrElse mDialogs.Peek() IsNot token Then Exit Sub
                               ' Iterates over a snapshot, because the action may close or open
                               ' forms and change Application.OpenForms while the loop runs.
                               For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                   If f.Visible AndAlso match(f) Then
                                       ' Stops and dequeues before running the action. The action
                                       ' may open another modal dialog, such as the save window
                                       ' opened from the search window. That dialog's handler can
                                       ' only fire once this token has left the head of the queue.
                                       t.Stop()
                                       mDialogs.Dequeue()
                                       action(f)
                                       t.Dispose()
                                       Exit For
                                   End If
                               Next
                           End Sub
        ' Both timers are needed: this one matches the form, and mDialogTimer keeps the loop
        ' waking for workers' reports.
        t.Start()
        mDialogTimer.Start()
    End Sub

    ''' <summary>
    ''' Type-based overload: matches the first visible open form of type T.
    ''' </summary>
    Private Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        WhenShown(Function(f) TypeOf f Is T, Sub(f) action(CType(f, T)))
    End Sub

    ''' <summary>Closes the next message box, noting its text.</summary>
    Private Sub WhenMessage()
        ' Matches the message box by the name of its runtime type and closes it after recording
        ' its text in mSeen.
        WhenShown(Function(f) f.GetType().Name = "MessageBoxForm", Sub(f)
                                                                     mSeen.Add(MessageText(f))
                                                                     f.Close()
                                                                 End Sub)
    End Sub

    ''' <summary>
    ''' Reads the message box's private msgbox_text field. When that field is absent, it falls back
    ''' to the window caption.
    ''' </summary>
    Private Shared Function MessageText(ByVal f As Form) As String
        Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If field Is Nothing Then Return f.Text
        Return CStr(field.GetValue(f))
    End Function

    ''' <summary>
    ''' Also drives the login delay in TwoTemplates.
    ''' </summary>
    Private Sub mDialogTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mDialogTimer.Tick
        mTicks += 1
    End Sub

    ''' <summary>The saved travel summary, opened from the custom summaries panel.</summary>
    Private Function OpenTravelSummary(Optional ByVal summary As String = TravelSummary) As frmBillExcelDA
        ' Builds the two templates and stores a summary row S1 of type total. It reloads the
        ' custom summaries panel and clicks the summary open, then returns once PictureBox2 on the
        ' docked window is hidden.
        TwoTemplates()
        ' UIN_VALUE carries the summary string. The rules test passes one with a where clause
        ' added before ●.
        AppDB.AddNew(sysParams, "TUI_NEW", "UIN_ID", New String() {"UIN_ID〓S1", "UIN_NAME〓差旅费汇总", "UIN_TYPE〓total", "UIN_CLASS〓M", "UIN_ACTIVE〓Y", "UIN_VALUE〓" & summary}, True)
        G_Main.UI_NEW_DIY1.get_UI_NEWds()
        Pump(Function() G_Main.UI_NEW_DIY1.TreeView.Nodes.Count > 0)
        ClickNode(G_Main.UI_NEW_DIY1, G_Main.UI_NEW_DIY1.TreeView, "差旅费汇总")
        Dim da As frmBillExcelDA = Docked(Of frmBillExcelDA)()
        Pump(Function() Not da.PictureBox2.Visible)
        Return da
    End Function

    ' ---------------------------------------------------------------- the jobs

    <Fact>
    Public Sub CollectedDataTreeOpensATableItsSqlIsTestedAndApplied()
        ' Collected-data tree: type nodes, then forms, then tables, opened into a grid whose SQL
        ' can be edited, tested and applied.
        TwoTemplates()
        G_Main.KehuData1.getData()
        ' Two top-level nodes, one per FORM_TYPE.
        Pump(Function() G_Main.KehuData1.TreeView.Nodes.Count = 2)
        Dim apply As TreeNode = FindNode(G_Main.KehuData1.TreeView.Nodes, "申请类")
        Assert.Equal("采购申请单", apply.Nodes(0).Text)
        ' A two-sheet form appears as its own node, with one child per table, shown without the
        ' 客户化_ prefix.
        Assert.Equal({"采购申请", "采购明细"}, apply.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        ' The one-sheet form appears differently: its table sits directly under the type node.
        Assert.Equal("差旅报销", FindNode(G_Main.KehuData1.TreeView.Nodes, "报销类").Nodes(0).Text)

        ClickNode(G_Main.KehuData1, G_Main.KehuData1.TreeView, "差旅报销")
        Dim grid As frmMainData = Docked(Of frmMainData)()
        Assert.Equal("差旅报销_数据汇总", grid.TabText)
        ' Waits for all five seeded rows.
        Pump(Function() grid.DVData.RowCount = 5)
        ' User columns are visible, while system columns such as 提单人_系统 are hidden.
        Assert.True(grid.DVData.Columns("部门").Visible)
        Assert.False(grid.DVData.Columns("提单人_系统").Visible)

        ' Inserted behind the grid's back, so the count only reaches 6 if refresh reads the table
        ' again.
        AppDB.AddNew(sysParams, "客户化_差旅报销", "ID_系统", New String() {"部门〓行政部", "类别〓交通", "金额〓66"}, True)
        grid.TBRefresh_Click(Nothing, Nothing)
        Pump(Function() grid.DVData.RowCount = 6)

        ' Opens the SQL window for this grid, prefilled with a select on the table.
        Handler(grid, "TBSql_Click", EventArgs.Empty)
        Dim sqlForm As frmSqlConfig = Docked(Of frmSqlConfig)()
        Assert.StartsWith("select", sqlForm.texteditor1.Text)
        Assert.Contains("from 客户化_差旅报销", sqlForm.texteditor1.Text)
        ' Of the six 金额 values, 50 and 45.5 fall below 60. That leaves 66, 80, 120 and 300, in
        ' ascending order.
        sqlForm.texteditor1.Text = "select 部门,金额 from 客户化_差旅报销 where 金额>60 order by 金额"
        ' LinkLabel1 runs the SQL into the window's own grid as a test; LinkLabel2 then applies it
        ' to the data grid, which drops to the two selected columns.
        Handler(sqlForm, "LinkLabel1_LinkClicked", Nothing)
        Assert.Equal(4, sqlForm.DataGridView1.RowCount)
        Handler(sqlForm, "LinkLabel2_LinkClicked", Nothing)
        Pump(Function() grid.DVData.ColumnCount = 2)
        Assert.Equal({"66", "80", "120", "300"}, grid.DVData.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("金额").Value.ToString).ToArray())
    End Sub

    <Fact>
    Public Sub UnionOfTwoTablesIsTestedSavedAndListed()
        TwoTemplates()
        Handler(G_Main.UI_NEW_DIY1, "TBNew_Click", EventArgs.Empty)
        Dim union As frmBillExcelDataUnion = Docked(Of frmBillExcelDataUnion)()
        union.ComboBox1.SelectedItem = "差旅报销"
        union.ComboBox2.SelectedItem = "采购申请"
        For Each f As String In {"部门", "金额"}
            ' Picking the same field in both tables proposes it as the merged name in TextBox1;
            ' Button1 adds the mapping.
            union.ComboBox11.SelectedItem = f
            union.ComboBox12.SelectedItem = f
            Assert.Equal(f, union.TextBox1.Text)
            union.Button1.PerformClick()
        Next
        ' Tests the union SQL: the seven distinct (部门, 金额) rows from both tables.
        Handler(union, "LinkLabel2_LinkClicked", Nothing)
        Assert.Equal(7, union.DataGridView1.RowCount)

        ' The save dialog handler is queued before the message handler, because saving shows the
        ' name dialog first and the confirmation box after it.
        WhenShown(Of frmBillExcelSave)(Sub(f)
                                           f.TextBox1.Text = "部门费用合并"
                                           f.OK_Button.PerformClick()
                                       End Sub)
        WhenMessage()
        Handler(union, "LinkLabel1_LinkClicked", Nothing)
        Assert.Equal({"保存完成，将退出当前配置！"}, mSeen)
        ' After saving, the union window closes itself.
        Assert.True(union.IsDisposed)
        Dim saved As DataTable = AppDB.getDataSet(sysParams, "select * from TUI_NEW where UIN_TYPE='SAVE_SUM'").Tables(0)
        ' The saved SAVE_SUM row takes its UIN_ID from the window's Tag.
        Assert.Equal(union.Tag.ToString, saved.Rows(0)("UIN_ID").ToString)
        Pump(Function() FindNode(G_Main.UI_NEW_DIY1.TreeView.Nodes, "部门费用合并") IsNot Nothing)
        ' Saved unions are listed under the 多表合并 node.
        Assert.Equal("多表合并", FindNode(G_Main.UI_NEW_DIY1.TreeView.Nodes, "部门费用合并").Parent.Text)

        ' Opened from the panel, it is the same configuration, ready to be edited.
        ClickNode(G_Main.UI_NEW_DIY1, G_Main.UI_NEW_DIY1.TreeView, "部门费用合并")
        Dim again As frmBillExcelDataUnion = Docked(Of frmBillExcelDataUnion)()
        ' Two rows, one per mapped field (部门 and 金额), and the same SQL text as before.
        Assert.Equal(2, again.DataGridView2.RowCount)
        Assert.Equal(union.texteditor1.Text, again.texteditor1.Text)
    End Sub

    <Fact>
    Public Sub SavedSummaryShowsGroupsWithSumsDetailsAndRefusesExport()
        TwoTemplates()
        AppDB.AddNew(sysParams, "TUI_NEW", "UIN_ID", New String() {"UIN_ID〓S1", "UIN_NAME〓差旅费汇总", "UIN_TYPE〓total", "UIN_CLASS〓M", "UIN_ACTIVE〓Y", "UIN_VALUE〓" & TravelSummary}, True)
        G_Main.UI_NEW_DIY1.get_UI_NEWds()
        Pump(Function() G_Main.UI_NEW_DIY1.TreeView.Nodes.Count > 0)
        ClickNode(G_Main.UI_NEW_DIY1, G_Main.UI_NEW_DIY1.TreeView, "差旅费汇总")
        Dim da As frmBillExcelDA = Docked(Of frmBillExcelDA)()
        Pump(Function() Not da.PictureBox2.Visible)
        Dim tree As AdvancedDataGridView.TreeGridView = da.TreeGridView1
        ' Collapsed view: one row per department.
        Assert.Equal(2, tree.RowCount)
        Assert.Equal({"销售部", "500", "3"}, {tree.Rows(0).Cells(0).Value, tree.Rows(0).Cells(1).Value, tree.Rows(0).Cells(2).Value})

        ' Expanding all shows the 2 departments plus 4 kinds (交通 and 住宿 under 销售部, 交通 and 餐饮 under
        ' 财务部), 6 rows in all. Collapsing returns to 2.
        Handler(da, "ToolStripButton2_Click", EventArgs.Empty)
        Assert.Equal(6, tree.RowCount)
        Handler(da, "ToolStripButton4_Click_1", EventArgs.Empty)
        Assert.Equal(2, tree.RowCount)

        tree.CurrentCell = tree.Rows(1).Cells(0)
        ' Double-clicking row 1 (财务部) opens the detail rows behind that group.
        Handler(da, "TreeGridView1_CellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        Dim detail As frmMainData = Docked(Of frmMainData)()
        Assert.Equal("查看明细", detail.TabText)
        Pump(Function() detail.DVData.RowCount = 2)
        Assert.True(detail.DVData.Rows.Cast(Of DataGridViewRow).All(Function(r) r.Cells("部门").Value.ToString = "财务部"))

        tree.ClearSelection()
        tree.Rows(0).Cells(1).Selected = True
        tree.Rows(1).Cells(1).Selected = True
        ' Releasing the mouse totals the selected cells: 500 + 95.5 = 595.5.
        Handler(da, "TreeGridView1_CellMouseUp", New DataGridViewCellMouseEventArgs(1, 1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        Assert.Equal("选中 2 个单元格，合计：595.5", da.ToolTip1.GetToolTip(tree))

        ' Unlicensed: the export is refused and the trial dialog is shown.
        G_CHECK_RIGHT = ""
        ' The refusal message is queued before the trial dialog, in the order they show.
        WhenMessage()
        WhenShown(Of frmShiYong)(Sub(f) f.Close())
        Handler(da, "ToolStripButtonExcel_Click", EventArgs.Empty)
        Assert.Equal({"未激活用户不能导出数据，请购买正版然后在线激活软件！"}, mSeen)
    End Sub

    <Fact>
    Public Sub CombinedSearchIsSavedOpenedFromThePanelAndDeleted()
        ' Combined search: built in the search window, applied, saved under a name, reopened from
        ' the panel and deleted there.
        Dim da As frmBillExcelDA = OpenTravelSummary()

        ' Adds 部门=销售部 and 金额>60, then removes the first condition, so only 金额>60 is left.
        WhenShown(Of frmBillExcelFind)(Sub(find)
                                           Assert.Contains("金额", find.ComboBoxField.Items.Cast(Of String))
                                           find.ComboBoxField.SelectedItem = "部门"
                                           find.ComboBoxCompare.SelectedItem = "等于"
                                           find.TextBoxValue.Text = "销售部"
                                           Handler(find, "LinkLabel7_LinkClicked", Nothing)
                                           find.ComboBoxField.SelectedItem = "金额"
                                           find.ComboBoxCompare.SelectedItem = "大于"
                                           find.TextBoxValue.Text = "60"
                                           Handler(find, "LinkLabel7_LinkClicked", Nothing)
                                           find.DataGridView1.CurrentCell = find.DataGridView1.Rows(0).Cells(0)
                                           Handler(find, "LinkLabel8_LinkClicked", Nothing)
                                           Assert.Equal(1, find.DataGridView1.RowCount)
                                           ' Only 销售部 has rows above 60: 120, 300 and 80, summing
                                           ' to 500. 财务部's 50 and 45.5 drop out, so one group
                                           ' remains.
                                           find.Button1.PerformClick()
                                           Pump(Function() da.TreeGridView1.RowCount = 1)
                                           ' Saving opens the name dialog while this handler is
                                           ' still running. Its handler can fire because this
                                           ' token was dequeued first.
                                           Handler(find, "ToolStripButton1_Click", EventArgs.Empty)
                                           Assert.Equal("超过60", find.DataGridView2.Rows(0).Cells(0).Value)
                                           find.Close()
                                       End Sub)
        WhenShown(Of frmBillExcelSave)(Sub(f)
                                           f.TextBox1.Text = "超过60"
                                           f.OK_Button.PerformClick()
                                       End Sub)
        ' Opening the search window starts the queued handlers in turn.
        Handler(da, "TBQuery_Click", EventArgs.Empty)
        ' Every queued handler has run.
        Assert.Equal(0, mDialogs.Count)
        Assert.Equal({"销售部", "500"}, {da.TreeGridView1.Rows(0).Cells(0).Value, da.TreeGridView1.Rows(0).Cells(1).Value})
        Pump(Function() FindNode(G_Main.UI_NEW_DIY1.TreeView.Nodes, "超过60") IsNot Nothing)

        ' From the panel: the summary reloads and the search opens with its condition; delete it there.
        Dim reopened As Boolean = False
        ' Reopened from the panel, the search shows its stored condition with the default joiner
        ' 和(AND). It is then deleted in place.
        WhenShown(Of frmBillExcelFind)(Sub(find)
                                           Assert.Equal({"金额", "大于", "60", "和(AND)"}, find.DataGridView1.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString).ToArray())
                                           find.DataGridView2.CurrentCell = find.DataGridView2.Rows(0).Cells(0)
                                           Handler(find, "TBDel_Click", EventArgs.Empty)
                                           reopened = True
                                           find.Close()
                                       End Sub)
        ClickNode(G_Main.UI_NEW_DIY1, G_Main.UI_NEW_DIY1.TreeView, "超过60")
        Pump(Function() reopened)
        ' The delete removes the stored SAVE_SEARCH row as well as the grid row.
        Assert.Equal(0, AppDB.getDataSet(sysParams, "select * from TUI_NEW where UIN_TYPE='SAVE_SEARCH'").Tables(0).Rows.Count)
        ' The panel drops the node once it reloads.
        Pump(Function() FindNode(G_Main.UI_NEW_DIY1.TreeView.Nodes, "超过60") Is Nothing)
    End Sub

    <Fact>
    Public Sub ASearchSavedInTheSearchWindowIsDeletedThereAtOnce()
        ' Saves a search and deletes it in the same window: both its grid row and its stored row
        ' go at once.
        Dim da As frmBillExcelDA = OpenTravelSummary()
        Dim left As Integer = -1
        WhenShown(Of frmBillExcelFind)(Sub(find)
                                           find.ComboBoxField.SelectedItem = "部门"
                                           find.ComboBoxCompare.SelectedItem = "等于"
                                           find.TextBoxValue.Text = "销售部"
                                           Handler(find, "LinkLabel7_LinkClicked", Nothing)
                                           Handler(find, "ToolStripButton1_Click", EventArgs.Empty)
                                           find.DataGridView2.CurrentCell = find.DataGridView2.Rows(0).Cells(0)
                                           Handler(find, "TBDel_Click", EventArgs.Empty)
                                           left = find.DataGridView2.RowCount
                                           find.Close()
                                       End Sub)
        WhenShown(Of frmBillExcelSave)(Sub(f)
                                           f.TextBox1.Text = "销售部"
                                           f.OK_Button.PerformClick()
                                       End Sub)
        Handler(da, "TBQuery_Click", EventArgs.Empty)
        Assert.Equal(0, mDialogs.Count)
        Assert.Equal(0, left)
        Assert.Equal(0, AppDB.getDataSet(sysParams, "select * from TUI_NEW where UIN_TYPE='SAVE_SEARCH'").Tables(0).Rows.Count)
    End Sub

    ' ---------------------------------------------------------------- the rules

    <Fact>
    Public Sub ConditionsJoinedByOrStayWithinTheSummarysOwnFilter()
        ' Adds where 部门='销售部' to the summary's own SQL, ahead of the ● separator.
        Dim da As frmBillExcelDA = OpenTravelSummary(TravelSummary.Replace("●", " where 部门='销售部'●"))
        ' Two conditions joined by OR: 类别 交通 or 餐饮. 餐饮 exists only in 财务部, so that department may
        ' only appear if the OR escapes the summary's filter.
        WhenShown(Of frmBillExcelFind)(Sub(find)
                                           find.ComboBoxLogi.SelectedItem = "或(OR)"
                                           For Each kind As String In {"交通", "餐饮"}
                                               find.ComboBoxField.SelectedItem = "类别"
                                               find.ComboBoxCompare.SelectedItem = "等于"
                                               find.TextBoxValue.Text = kind
                                               Handler(find, "LinkLabel7_LinkClicked", Nothing)
                                           Next
                                           find.Button1.PerformClick()
                                           find.Close()
                                       End Sub)
        Handler(da, "TBQuery_Click", EventArgs.Empty)
        ' Waits for both queued handlers to finish before reading the tree.
        Pump(Function() mDialogs.Count = 0)
        Pump(Function() da.TreeGridView1.RowCount > 0 AndAlso Not da.PictureBox2.Visible)
        Assert.Equal({"销售部"}, da.TreeGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value).ToArray())
    End Sub

    <Fact>
    Public Sub UnionSqlSelectsEachTablesMappedFieldsUnderTheMergedNames()
        TwoTemplates()
        Dim union As New frmBillExcelDataUnion
        ' Tag is set by hand here because this window is created directly rather than from the
        ' panel's new button.
        union.Tag = "U1"
        union.Show(G_Main.DockPanel)
        union.ComboBox1.SelectedItem = "差旅报销"
        union.ComboBox2.SelectedItem = "采购申请"
        union.ComboBox11.SelectedItem = "部门"
        union.ComboBox12.SelectedItem = "部门"
        union.Button1.PerformClick()
        union.TextBox1.Text = "来源"
        ' Maps 来源 to a constant on each side (差旅 and 采购) instead of to a column.
        union.ComboBox21.SelectedItem = "值"
        union.TextBox11.Text = "差旅"
        union.ComboBox22.SelectedItem = "值"
        union.TextBox12.Text = "采购"
        union.Button1.PerformClick()
        Dim nl As String = vbNewLine
        Assert.Equal("select 客户化_差旅报销.部门 as 部门,'差旅' as 来源 from 客户化_差旅报销 " & nl &
                     " union " & nl & "select 客户化_采购申请.部门 as 部门,'采购' as 来源 from 客户化_采购申请 " & nl, union.texteditor1.Text)
        ' Selects the 部门 mapping (row 0); Button2 removes it, leaving only the constant column in
        ' both selects.
        union.DataGridView2.CurrentCell = union.DataGridView2.Rows(0).Cells(0)
        union.Button2.PerformClick()
        Assert.Equal("select '差旅' as 来源 from 客户化_差旅报销 " & nl & " union " & nl & "select '采购' as 来源 from 客户化_采购申请 " & nl, union.texteditor1.Text)
    End Sub

    <Fact>
    Public Sub GroupsSumCountAndShowTextAtEveryLevel()
        TwoTemplates()
        Dim ds As DataSet = AppDB.getDataSet(sysParams, "select * from 客户化_差旅报销")
        Dim da As New frmBillExcelDA
        ' Adds a 显示文本 column showing 提单人_系统 under the heading 提单人.
        da.mField = "部门;部门|类别;类别|▓金额;金额;合计|金额;金额;出现次数|提单人_系统;提单人;显示文本|"
        da.TreeData_DeptFeeData(ds)
        Dim sales As AdvancedDataGridView.TreeGridNode = da.TreeGridView1.Nodes(0)
        ' The department level sums and counts but leaves the text empty, while the kind level
        ' shows 张三.
        Assert.Equal({"销售部", "500", "3", ""}, sales.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Assert.Equal({"交通", "200", "2", "张三"}, sales.Nodes(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Assert.Equal({"住宿", "300", "1", "张三"}, sales.Nodes(1).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)).ToArray())
        Assert.Equal({"财务部", "95.5", "2"}, da.TreeGridView1.Nodes(1).Cells.Cast(Of DataGridViewCell).Take(3).Select(Function(c) CStr(c.Value)).ToArray())
        ' The export text holds every group, collapsed or not, indented by level.
        Dim lines() As String = PrintTreeDataGridView(da.TreeGridView1).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(7, lines.Length)
        Assert.Equal("  交通" & vbTab & "200" & vbTab & "2" & vbTab & "张三", lines(2))
        da.Dispose()
    End Sub

    <Fact>
    Public Sub AGroupWhoseNameEndsAnEarlierOneHasItsOwnNode()
        TwoTemplates()
        AppDB.AddNew(sysParams, "客户化_差旅报销", "ID_系统", New String() {"部门〓销售二部", "类别〓交通", "金额〓100"}, True)
        AppDB.AddNew(sysParams, "客户化_差旅报销", "ID_系统", New String() {"部门〓二部", "类别〓交通", "金额〓40"}, True)
        Dim da As New frmBillExcelDA
        da.mField = "部门;部门|▓金额;金额;合计|"
        ' Ordering by ID_系统 keeps the groups in insertion order, which the node order below relies
        ' on.
        da.TreeData_DeptFeeData(AppDB.getDataSet(sysParams, "select * from 客户化_差旅报销 order by ID_系统"))
        Assert.Equal({"销售部", "财务部", "销售二部", "二部"}, Enumerable.Range(0, da.TreeGridView1.Nodes.Count).Select(Function(i) CStr(da.TreeGridView1.Nodes(i).Cells(0).Value)).ToArray())
        ' 二部 keeps its own 40 rather than being added into 销售二部's 100.
        Assert.Equal("40", CStr(da.TreeGridView1.Nodes(3).Cells(1).Value))
        da.Dispose()
    End Sub

End Class
