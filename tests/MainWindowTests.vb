Imports System.IO
Imports DBBase

''' <summary>
''' The main window's jobs after login: my applications with their counts, the start
''' page's news, my password, the update check and the trial dialog; then the rules they rest on.
''' </summary>
Public Class MainWindowTests

    ''' <summary>The program's My.Settings.</summary>
    Private ReadOnly Settings As iExcel.My.MySettings = iExcel.My.MySettings.Default

    ''' <summary>
    ''' Runs act once on the first window whose type is named typeName, when it shows (and, if
    ''' given, once ready says so).
    ''' </summary>
    Private Function WhenShown(ByVal typeName As String, ByVal act As Action(Of Form), Optional ByVal ready As Func(Of Form, Boolean) = Nothing) As Timer
        ' Polls every 50 ms; a WinForms timer ticks only while messages are pumped, such as inside
        ' Pump or a modal dialog's loop.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim found As Form = Nothing
                                For Each f As Form In Application.OpenForms
                                    ' When several windows match, the last one in OpenForms wins;
                                    ' the ready test lets a window be passed over until it has got
                                    ' far enough.
                                    If f.GetType.Name = typeName AndAlso f.Visible AndAlso (ready Is Nothing OrElse ready(f)) Then found = f
                                Next
                                ' Keeps polling until a match appears; nothing here ever gives up.
                                If found Is Nothing Then Exit Sub
                                ' Disposed before act runs, so a modal dialog that act opens
                                ' cannot let a later tick run act a second time.
                                tm.Dispose()
                                act(found)
                            End Sub
        tm.Start()
        ' Returned so a caller can dispose the watcher when the window never shows.
        Return tm
    End Function

    ''' <summary>
    ''' Starts the main window on a fresh account set and logs in through its login window; returns
    ''' once the start page and "my applications" are filled. Timer1 (the checks after login) is
    ''' left to tick 2 s after the login.
    ''' </summary>
    Private Sub StartAndLogIn(ByVal user As String, ByVal password As String)
        ' G_StartForm is cleared so the wait below sees the start page made by this login, not one
        ' left by an earlier test.
        FreshAccountSet()
        G_StartForm = Nothing
        G_Main = New frmMain()
        ' The ready test holds the typing back until TextBoxCheckCode has text, that is, until the
        ' login window has got that far in its own start-up.
        WhenShown("frmLG", Sub(f)
                               Dim lg As frmLG = f
                               lg.ComboBoxUserName.Text = user
                               lg.PasswordTextBox.Text = password
                               lg.OK.PerformClick()
                           End Sub, Function(f) CType(f, frmLG).TextBoxCheckCode.Text <> "")
        ' The watcher is set up before Show, because showing the main window leads to the login
        ' window the watcher answers.
        G_Main.Show()
        ' Returns only when the start page exists with at least one news row and my applications
        ' has at least one entry.
        Pump(Function() G_StartForm IsNot Nothing AndAlso G_StartForm.MyNote1.DataGridView1.Rows.Count > 0 AndAlso G_Main.UserApply1.ListView1.Items.Count > 0)
    End Sub

    ''' <summary>
    ''' Joins the entry texts with a "|" after each, e.g. "待办 (1)|已处理 (0)|", so a prefix test checks
    ''' order and counts together.
    ''' </summary>
    Private Function Entries() As String
        Dim s As String = ""
        For Each item As ListViewItem In G_Main.UserApply1.ListView1.Items
            s &= item.Text & "|"
        Next
        Return s
    End Function

    <Fact>
    Public Sub CountsShowOnTheEntriesAndTheToDoPopsTheReminder()
        StartAndLogIn("admin", "admin")
        ' The reminder and the counts fill in after login, so both are polled for rather than read
        ' at once.
        Pump(Function() G_Main.PopupNotifier1.TitleText = "任务提示" AndAlso Entries().StartsWith("待办 (1)|已处理 (0)|我发布的单据 (0)|"))
        Assert.Equal("当前有待你处理的任务：1", G_Main.PopupNotifier1.ContentText)
        Assert.Equal("系统管理员", G_Main.RolesToolStripMenuItem.DropDownItems(0).Text)
        Assert.Equal("管理员", G_Main.HeadshipToolStripMenuItem.DropDownItems(0).Text)
        Assert.Equal(8, G_Main.UIDs.Tables(0).Rows.Count)
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub NewsItemIsAddedThenDeleted()
        StartAndLogIn("admin", "admin")
        Dim news As myNote = G_StartForm.MyNote1
        Dim grid As DataGridView = news.DataGridView1
        ' The first line of the text, before vbLf, is what the grid shows in column 2, as the
        ' asserts below read it back.
        WhenShown("frmNote", Sub(f)
                                 Dim note As frmNote = f
                                 note.RichTextBoxContent.Text = "明天停电" & vbLf & "全天停电，请提前保存。"
                                 note.OK_Button.PerformClick()
                             End Sub)
        ' In this control TBModify is what opens the editor for a new item, and TBNew below is
        ' what deletes one.
        news.TBModify.PerformClick()
        Pump(Function() grid.Rows.Count = 2)
        Assert.Equal("明天停电", grid.Rows(0).Cells(2).Value)
        Assert.Equal(1, AppDB.getDataSet(sysParams, "select * from TCHAT where CHAT_TYPE='mynews' and CHAT_SENDER='admin' and CHAT_CONTENT like '明天停电%'").Tables(0).Rows.Count)

        ' The deletion acts on the current row; row 0 holds the new item, as the assert above
        ' shows.
        grid.CurrentCell = grid.Rows(0).Cells(2)
        ' The confirmation box is answered Yes; without this watcher the modal box would block the
        ' click below.
        WhenShown("MessageBoxForm", Sub(f) f.DialogResult = DialogResult.Yes)
        news.TBNew.PerformClick()
        ' Read without Pump, because the deletion and the grid's refill complete within the click.
        Assert.Equal(1, grid.Rows.Count)
        Assert.Equal(0, AppDB.getDataSet(sysParams, "select * from TCHAT where CHAT_CONTENT like '明天停电%'").Tables(0).Rows.Count)
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub StartPageComesBackFromTheToolbarOnceClosed()
        StartAndLogIn("admin", "admin")
        Dim first As frmStart = G_StartForm
        first.CloseToolStripMenuItem.PerformClick()
        Assert.True(first.IsDisposed)
        ' The reopening click goes through Settle, so the asserts see the window after the click's
        ' follow-on work.
        Settle(AddressOf G_Main.ToolStripButton3.PerformClick)
        Assert.NotSame(first, G_StartForm)
        Assert.Contains(G_StartForm, G_Main.MdiChildren)
        ' One row, the single news item of the fresh account set.
        Assert.Equal(1, G_StartForm.MyNote1.DataGridView1.Rows.Count)
        ' Open, it is brought to the front rather than opened twice.
        G_Main.ToolStripButton3.PerformClick()
        Assert.Single(G_Main.MdiChildren.OfType(Of frmStart))
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub AWordTypedIntoTheNewsSearchNarrowsTheList()
        StartAndLogIn("admin", "admin")
        ' The 〓 sign splits each field name from its value in AddNew's list; this second news row
        ' gives the search something to leave out.
        AppDB.AddNew(sysParams, "TCHAT", "CHAT_ID", New String() {"CHAT_CONTENT〓明天停电", "CHAT_TYPE〓mynews", "CHAT_SENDER〓admin", "CHAT_ICON〓1", "CHAT_FONT〓宋体, 9pt", "CHAT_DATE〓2024-01-02 09:00:00"}, True)
        Dim news As myNote = G_StartForm.MyNote1
        ' ToolStripButton1 shows the search box, checked next by its width.
        news.ToolStripButton1.PerformClick()
        Assert.True(news.ToolStripTextBox1.Width > 0)
        Dim enter As Action(Of String) = Sub(text)
                                             news.ToolStripTextBox1.Text = text
                                             ' Enter reaches the inner TextBox by calling its
                                             ' protected OnKeyDown through reflection, and the
                                             ' list is filtered in response to that key.
                                             Settle(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(news.ToolStripTextBox1.TextBox, {New KeyEventArgs(Keys.Enter)}))
                                         End Sub
        enter("欢迎")
        Assert.Equal(1, news.DataGridView1.Rows.Count)
        Assert.StartsWith("欢迎使用", news.DataGridView1.Rows(0).Cells(2).Value.ToString)
        ' An empty search word brings back both rows.
        enter("")
        Assert.Equal(2, news.DataGridView1.Rows.Count)
        G_Main.Dispose()
    End Sub

    ''' <summary>Logs in again through a new login window; True when it logs in.</summary>
    Private Function LogsIn(ByVal user As String, ByVal password As String) As Boolean
        Dim lg As New frmLG()
        lg.Show()
        lg.ComboBoxUserName.Text = user
        lg.PasswordTextBox.Text = password
        lg.OK.PerformClick()
        ' Ends when the window closes, meaning accepted, or the password box shows an error,
        ' meaning refused; a refused window stays open and is disposed here.
        Pump(Function() lg.IsDisposed OrElse lg.ErrorProvider1.GetError(lg.PasswordTextBox) <> "")
        If lg.IsDisposed Then Return True
        lg.Dispose()
        Return False
    End Function

    <Fact>
    Public Sub PasswordIsChangedAndTheOldOneRefused()
        StartAndLogIn("zhang", "123456")
        Dim refused As String = ""
        ' The dialog is driven inside the handler: a wrong old password is tried first and its
        ' error kept, then the right one.
        WhenShown("frmModPass", Sub(f)
                                    Dim mp As frmModPass = f
                                    mp.TextBoxOld.Text = "111111"
                                    mp.TextBoxNew.Text = "654321" : mp.TextBoxNew2.Text = "654321"
                                    mp.OK_Button.PerformClick()
                                    ' Read right after the click, so the error is set within the
                                    ' click.
                                    refused = mp.ErrorProvider1.GetError(mp.TextBoxOld)
                                    mp.TextBoxOld.Text = "123456"
                                    mp.OK_Button.PerformClick()
                                End Sub)
        ' The asserts that follow rely on the dialog having been answered and closed within this
        ' click.
        G_Main.PassworToolStripMenuItem.PerformClick()
        Assert.Equal("原密码不正确！", refused)
        ' Fresh login windows check that the old password now fails and the new one works.
        Assert.False(LogsIn("zhang", "123456"))
        Assert.True(LogsIn("zhang", "654321"))
        G_Main.Dispose()
    End Sub

    <Theory>
    <InlineData("2.40", "发现新版本", "iExcel 有新版本 2.40，当前版本 2.30。")>
    <InlineData("2.30", "检查新版本", "当前版本 2.30 已是最新版本。")>
    Public Sub UpdateCheckAnswersWhetherTheServerHasANewerVersion(ByVal newest As String, ByVal title As String, ByVal content As String)
        StartAndLogIn("admin", "admin")
        ' Binding to port 0 lets the system pick a free loopback port; the listener is stopped at
        ' once so the update server can take that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim address As String = "http://127.0.0.1:" & CType(probe.LocalEndpoint, Net.IPEndPoint).Port & "/"
        probe.Stop()
        Dim server As New UpdateServer(address, newest)
        ' Kept so the Finally block restores the program's setting even when an assert fails.
        Dim setting As String = Settings.WebService
        Try
            Settings.WebService = address
            ' Any message box the check shows is accepted with OK.
            WhenShown("MessageBoxForm", Sub(f) f.DialogResult = DialogResult.OK)
            G_Main.ToolStripDropDownButton2.PerformClick()
            ' The title tells which case was chosen: "发现新版本" when the server's 2.40 is above the
            ' current 2.30, "检查新版本" when both are 2.30.
            Pump(Function() G_Main.PopupNotifier2.TitleText = title)
            Assert.Equal(content, G_Main.PopupNotifier2.ContentText)
            ' G_Version takes the server's version in both cases.
            Assert.Equal(newest, G_Version)
        Finally
            Settings.WebService = setting
            server.Stop()
            G_Main.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Starts and logs in with the start count at startCount, then waits for Timer1's tick after
    ''' login; returns the hardware number that the trial dialog showed, "" when it did not show.
    ''' </summary>
    Private Function StartWithCount(ByVal startCount As Integer) As String
        ' Cleared so the later asserts that it stays empty show the start did not set it.
        G_CHECK_RIGHT = ""
        ' The start count in My.Settings decides whether the trial dialog shows, and the start
        ' raises it by one, e.g. 50 becomes 51.
        Settings.FirstStart = startCount
        Dim shown As String = ""
        ' The watcher records the hardware number and closes the dialog, so the dialog never
        ' blocks the wait.
        Dim watch As Timer = WhenShown("frmShiYong", Sub(f)
                                                         shown = CType(f, frmShiYong).TextBoxHardNo.Text
                                                         f.Close()
                                                     End Sub)
        StartAndLogIn("admin", "admin")
        ' The whole tick, the trial dialog included, runs inside one of Pump's DoEvents.
        Pump(Function() Not G_Main.Timer1.Enabled)
        ' Disposed here for the case where the dialog never showed and the watcher is still
        ' polling.
        watch.Dispose()
        Return shown
    End Function

    <Fact>
    Public Sub TrialDialogShowsFromThe50thStartAndTheProgramExits()
        Try
            ' At a count of 50 the dialog shows, holding this machine's number from getHardNo.
            Assert.Equal(getHardNo(), StartWithCount(50))
            Assert.Equal(51, Settings.FirstStart)
            Assert.Equal("", G_CHECK_RIGHT)
            ' Application.Exit closed the program's windows.
            Assert.True(G_Main.IsDisposed)
        Finally
            ' Reset and saved so later tests and later runs start from a count of zero.
            Settings.FirstStart = 0
            Settings.Save()
            G_Main.Dispose()
        End Try
    End Sub

    ' The rules these jobs rest on.

    <Fact>
    Public Sub BelowThe50thStartTheStartIsOnlyCounted()
        Try
            ' At 49 no dialog shows, the count becomes 50 and the main window stays open.
            Assert.Equal("", StartWithCount(49))
            Assert.Equal(50, Settings.FirstStart)
            Assert.True(G_Main.Visible)
        Finally
            Settings.FirstStart = 0
            G_Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ALicenceFileNeverPassesTheCheck()
        Dim sn As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "me.sn")
        Try
            ' The file holds the hardware number and "正式版" split by ■; the dialog still shows at
            ' 50 and G_CHECK_RIGHT stays empty.
            File.WriteAllText(sn, getHardNo() & "■正式版")
            Assert.NotEqual("", StartWithCount(50))
            Assert.Equal("", G_CHECK_RIGHT)
            ' The split button keeps its online-activation text, another sign the file was not
            ' taken.
            Assert.Equal("在线激活", G_Main.ToolStripSplitButton1.Text)
        Finally
            ' Deleted in Finally so the file cannot reach other tests.
            File.Delete(sn)
            Settings.FirstStart = 0
            Settings.Save()
            G_Main.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ToDoCountsTheTasksOfTheUsersPostsToo()
        StartAndLogIn("admin", "admin")
        Pump(Function() Entries().StartsWith("待办 (1)|"))
        ' A second bill, its task addressed to admin's post H0001 rather than to admin.
        AppDB.AddNew(sysParams, "TBILL", "BILL_ID", New String() {"BILL_ID〓B0002", "BILL_NO〓202401030001", "BILL_USER〓u001"}, True)
        ' The post is written between ▓ marks in TASK_HEADSHIP; the count can reach 2 only through
        ' admin's post.
        AppDB.AddNew(sysParams, "TWFE_TASK", "TASK_ID", New String() {"TASK_FORM_ID〓B0002", "TASK_HEADSHIP〓▓H0001▓"}, True)
        ' Called so the counts are read again after the inserts.
        G_Main.get_UIds()
        Pump(Function() G_Main.PopupNotifier1.ContentText = "当前有待你处理的任务：2" AndAlso Entries().StartsWith("待办 (2)|"))
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub RootResetNeedsNoOldPassword()
        StartAndLogIn("admin", "admin")
        Dim mp As New frmModPass()
        ' With the old-password box disabled, the dialog takes just the new password twice and
        ' closes within the click.
        mp.TextBoxOld.Enabled = False
        mp.mUserName = "张三"
        mp.Show()
        mp.TextBoxNew.Text = "abc" : mp.TextBoxNew2.Text = "abc"
        mp.OK_Button.PerformClick()
        Assert.True(mp.IsDisposed)
        Assert.True(LogsIn("zhang", "abc"))
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowClosesEveryTabAndRemovesTemp()
        StartAndLogIn("admin", "admin")
        ' A Temp folder with a file in it, so the close must remove a folder that is not empty.
        Dim temp As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Temp")
        Directory.CreateDirectory(temp)
        File.WriteAllText(Path.Combine(temp, "a.xls"), "")
        ' Both the docked tabs and Temp are checked after Close and before Dispose.
        G_Main.Close()
        Assert.Equal(0, G_Main.DockPanel.Contents.Count)
        Assert.False(Directory.Exists(temp))
        G_Main.Dispose()
    End Sub

    <Fact>
    Public Sub TheStartPagesDateLineNamesTheDaysFestivals()
        ' The fourth Thursday of a November that begins on a Sunday.
        Assert.Contains("感恩节", getTodayInfo("2026-11-26"))
        ' The fifteenth of the seventh lunar month.
        Dim ghostFestival As String = getTodayInfo("2026-08-27")
        ' The lunar 7/15 date names that day and 盂兰盆节, but not the mid-autumn festival.
        Assert.Contains("七月十五", ghostFestival)
        Assert.Contains("盂兰盆节", ghostFestival)
        Assert.DoesNotContain("中秋节", ghostFestival)
    End Sub

End Class
