Imports System.IO
Imports System.Reflection
Imports SpreadsheetGear

''' <summary>
''' Bill templates: open an Excel file as a template in frmBillExcell, map its cells,
''' create the data table, cell settings, save, publish, open again from the template's entry in
''' 我的应用 (修改模板配置), save a copy; then the rules
''' they rest on. The template is an .xls with two sheets; frmBillExcell is opened as the "新建模板"
''' entry of my applications opens it (mType "newdesign", Show in the main DockPanel).
''' </summary>
Public Class BillTemplateTests
    Implements IDisposable

    Private frm As frmBillExcell

    ''' <summary>Closes the main window after each test, with any dialog a failed test left open.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If f.Modal Then f.Close()
        Next
        G_Main.Dispose()
    End Sub

    ' ---- the program, the file, the user's clicks ----

    ''' <summary>Starts the main window, logs admin in through the login window, then opens a new template.</summary>
    Private Sub OpenNewTemplate()
        FreshAccountSet()
        G_StartForm = Nothing
        G_Main = New frmMain()
        WhenShown("frmLG", Sub(f)
                               Dim lg As frmLG = f
                               lg.ComboBoxUserName.Text = "admin"
                               lg.PasswordTextBox.Text = "admin"
                               lg.OK.PerformClick()
                           End Sub, Function(f) CType(f, frmLG).TextBoxCheckCode.Text <> "")
        G_Main.Show()
        Pump(Function() G_StartForm IsNot Nothing AndAlso G_Main.UserApply1.ListView1.Items.Count > 0)
        frm = New frmBillExcell
        frm.Text = "新建模板"
        frm.TabText = "新建模板"
        frm.Tag = "1.4.5"
        frm.mType = "newdesign"
        frm.Show(G_Main.DockPanel)
    End Sub

    ''' <summary>A two-sheet expense claim: 报销单 (fields, an item list A8:D8) and 差旅明细.</summary>
    Private Function MakeXls() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "template-" & Guid.NewGuid().ToString() & ".xls")
        Dim wb As IWorkbook = New SpreadsheetGear.Windows.Forms.WorkbookView().ActiveWorkbookSet.Workbooks.Add()
        Dim c As IRange = wb.Worksheets(0).Cells
        wb.Worksheets(0).Name = "报销单"
        c("A1").Value = "费用报销单"
        c("A3").Value = "报销人：" : c("B3").Value = "张三"
        c("A5").Value = "报销日期：" : c("B5").Value = New Date(2024, 3, 15).ToOADate() : c("B5").NumberFormat = "yyyy-mm-dd"
        c("C3").Value = "金额合计：" : c("D3").Formula = "=SUM(B9:B11)" : c("D3").NumberFormat = "0.00"
        c("A8").Value = "项目" : c("B8").Value = "金额" : c("C8").Value = "备注"
        c("A9").Value = "交通费" : c("B9").Value = 120.5 : c("C9").Value = "出租车"
        c("A10").Value = "餐费" : c("B10").Value = 80 : c("C10").Value = "午餐"
        c("B11").NumberFormat = "0.00"
        c("A13").Value = "审批："
        c("A14").Value = "校验："
        Dim s2 As IWorksheet = wb.Worksheets.Add()
        s2.Name = "差旅明细"
        s2.Cells("A1").Value = "差旅明细"
        s2.Cells("A3").Value = "出差人：" : s2.Cells("B3").Value = "李四"
        wb.Worksheets(0).SaveAs(path, FileFormat.Excel8)
        Return path
    End Function

    Private Function View() As SpreadsheetGear.Windows.Forms.WorkbookView
        Return GetType(frmBillExcell).GetProperty("WorkbookView", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
    End Function

    ''' <summary>Selects cells of the active sheet, as a click or a drag in the view does.</summary>
    Private Sub SelectCells(ByVal address As String)
        View.GetLock()
        Try
            View.ActiveWorksheet.Cells(address).Select()
        Finally
            View.ReleaseLock()
        End Try
    End Sub

    Private Function Cell(ByVal address As String, Optional ByVal sheet As Integer = -1) As String
        View.GetLock()
        Try
            Dim ws As IWorksheet = If(sheet < 0, View.ActiveWorksheet, View.ActiveWorkbook.Worksheets(sheet))
            Return Convert.ToString(ws.Cells(address).Value)
        Finally
            View.ReleaseLock()
        End Try
    End Function

    Private Shared Sub Click(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    Private Shared Function Sql(ByVal text As String) As DataTable
        Return DBBase.AppDB.getDataSet(sysParams, text).Tables(0)
    End Function

    ''' <summary>
    ''' Acts once on the first window whose type is named typeName when it shows (and, if given,
    ''' once ready says so).
    ''' </summary>
    Private Shared Sub WhenShown(ByVal typeName As String, ByVal act As Action(Of Form), Optional ByVal ready As Func(Of Form, Boolean) = Nothing)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If f.GetType.Name = typeName AndAlso f.Visible AndAlso (ready Is Nothing OrElse ready(f)) Then
                                        tm.Dispose()
                                        act(f)
                                        Exit Sub
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    Private Shared Function Controls(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim list As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then list.Add(c)
            list.AddRange(Controls(Of T)(c))
        Next
        Return list
    End Function

    ''' <summary>Answers the next message box with the button of that result.</summary>
    Private Shared Sub AnswerMessage(ByVal answer As DialogResult)
        WhenShown("MessageBoxForm", Sub(f) Controls(Of Button)(f).First(Function(b) b.DialogResult = answer OrElse b.Text = answer.ToString).PerformClick())
    End Sub

    ''' <summary>Types a file name into the next open or save dialog and confirms it.</summary>
    Private Shared Sub AnswerFileDialog(ByVal path As String)
        WhenShown("DialogForm", Sub(f)
                                    For Each c As ComboBox In Controls(Of ComboBox)(f)
                                        If c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox) Then c.Text = path
                                    Next
                                    Controls(Of Button)(f).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                                End Sub)
    End Sub

    ''' <summary>Opens the file through 打开文件 and turns to its configuration (模板配置).</summary>
    Private Sub OpenFileForDesign(ByVal path As String)
        AnswerFileDialog(path)
        frm.ToolStripButtonExcel.PerformClick()
        Pump(Function() frm.ToolStripButton9.Visible)
        frm.ToolStripButton9.PerformClick()
    End Sub

    ''' <summary>Maps 报销单: its identifier, two fields, the item list and the validation cell.</summary>
    Private Sub MapFirstSheet()
        SelectCells("A1")
        Click(frm.LinkLabel11)
        SelectCells("B3")
        Click(frm.LinkLabel7)
        SelectCells("B5")
        Click(frm.LinkLabel7)
        SelectCells("A8:C8")
        Click(frm.LinkLabel2)
        SelectCells("B14")
        Click(frm.LinkLabel12)
    End Sub

    ''' <summary>4.创建数据表 with the fields as frmBillExcelField proposes them.</summary>
    Private Sub CreateTable(Optional ByVal edit As Action(Of DataGridView) = Nothing)
        WhenShown("frmBillExcelField", Sub(f)
                                           Dim dlg As frmBillExcelField = f
                                           If edit IsNot Nothing Then edit(dlg.DataGridView1)
                                           dlg.OK.PerformClick()
                                       End Sub)
        AnswerMessage(DialogResult.OK)
        Click(frm.LinkLabel1)
    End Sub

    ''' <summary>Saves the template as a new one through 保存设置 and frmFormExcel.</summary>
    Private Sub SaveTemplate()
        WhenShown("frmFormExcel", Sub(f)
                                      Dim dlg As frmFormExcel = f
                                      dlg.ComboBoxDiyType.Text = "财务"
                                      AnswerMessage(DialogResult.OK)
                                      dlg.OK.PerformClick()
                                  End Sub)
        Click(frm.LinkLabel14)
    End Sub

    ''' <summary>
    ''' Publishes the open template to the role of that name through 发布模板 (frmTreeviewCheck
    ''' "FORM_ROLES"), which closes the window once confirmed.
    ''' </summary>
    Private Sub Publish(ByVal role As String)
        WhenShown("frmTreeviewCheck", Sub(f)
                                          Dim dlg As frmTreeviewCheck = f
                                          For Each n As TreeNode In dlg.TreeView.Nodes
                                              If n.Text = role Then n.Checked = True
                                          Next
                                          AnswerMessage(DialogResult.Yes)
                                          dlg.TBCheck.PerformClick()
                                      End Sub, Function(f) CType(f, frmTreeviewCheck).TreeView.Nodes.Count > 0)
        Click(frm.LinkLabel13)
    End Sub

    ''' <summary>Logs in again through the login window; 我的应用 is then listed as after the first login.</summary>
    Private Shared Sub LogInAs(ByVal user As String, ByVal password As String)
        Dim lg As New frmLG()
        lg.Show()
        lg.ComboBoxUserName.Text = user
        lg.PasswordTextBox.Text = password
        lg.OK.PerformClick()
        Pump(Function() lg.IsDisposed)
        Settle(AddressOf G_Main.get_UIds)
    End Sub

    Private Shared Function Entries() As String()
        Return G_Main.UserApply1.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>A click on the "我的应用" entry of the template: a new bill from it, once it is filled.</summary>
    Private Sub OpenEntry(ByVal name As String)
        frm = ClickEntry(name)
    End Sub

    ''' <summary>修改模板配置: the template loads once more, now for design with its mapping.</summary>
    Private Sub TurnToDesign()
        Dim first As Object = View.Tag
        frm.ToolStripButton9.PerformClick()
        Pump(Function() frm.PanelRight.Visible AndAlso View.Tag IsNot first AndAlso frm.DataGridView1.RowCount > 0)
    End Sub

    ' ---- the jobs ----

    <Fact>
    Public Sub OpenedFileShowsItsSheetsAndTurnsToConfiguration()
        OpenNewTemplate()
        Dim path As String = MakeXls()
        OpenFileForDesign(path)
        Assert.True(frm.PanelRight.Visible)
        Assert.Equal({"报销单", "差旅明细"}, frm.ComboBoxSheeet.Items.Cast(Of String)())
        Assert.Equal("费用报销单", Cell("A1"))
        Assert.Equal("design", frm.mType)
        frm.ComboBoxSheeet.SelectedIndex = 1
        Assert.Equal(1, View.ActiveSheet.Index)
        Assert.Equal("李四", Cell("B3"))
    End Sub

    <Fact>
    Public Sub CellsAreMappedAndAFieldWithoutANameIsRefused()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        Assert.Equal("A1", frm.TextBox6.Text)
        Assert.Equal("费用报销单", frm.TextBoxTable.Text)
        Assert.Equal("报销人|B3|报销日期|B5", String.Join("|", frm.DataGridView1.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) {r.Cells(0).Value.ToString, r.Cells(1).Value.ToString})))
        Assert.Equal("A8:C8", frm.TextBoxQY.Text)
        Assert.Equal("9", frm.TextBox4.Text)
        Assert.Equal("B14", frm.TextBoxCheck.Text)
        ' A cell with no caption on its left gives no field name.
        SelectCells("F20")
        Click(frm.LinkLabel7)
        Assert.Equal("字段名称不能为空！", frm.ErrorProvider1.GetError(frm.TextBox1))
        Assert.Equal(2, frm.DataGridView1.RowCount)
        ' A click on a row selects its cell; LinkLabel8 then removes it.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm.DataGridView1, {New DataGridViewCellEventArgs(0, 0)})
        Assert.Equal("B3", frm.TextBoxSel.Text)
        Assert.True(frm.LinkLabel8.Visible)
        frm.DataGridView1.CurrentCell = frm.DataGridView1(0, 0)
        Click(frm.LinkLabel8)
        Assert.Equal("报销日期", frm.DataGridView1(0, 0).Value)
        Assert.Equal(1, frm.DataGridView1.RowCount)
    End Sub

    <Fact>
    Public Sub DataTableIsCreatedFilledWithTestDataAndDropped()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        CreateTable()
        Assert.Equal(1, Sql("select count(*) from sqlite_master where name='客户化_费用报销单'").Rows(0)(0))
        AnswerMessage(DialogResult.OK)
        Click(frm.LinkLabel3)
        Dim rows As DataTable = Sql("select 报销人, 报销日期, 项目, 金额, 备注, 提单人_系统, 单据状态_系统 from 客户化_费用报销单 order by ID_系统")
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal({"张三", "2024-03-15", "交通费", "120.5", "出租车", "admin", "未完成"}, rows.Rows(0).ItemArray.Select(Function(o) If(TypeOf o Is Date, CDate(o).ToString("yyyy-MM-dd"), Convert.ToString(o, Globalization.CultureInfo.InvariantCulture))))
        AnswerMessage(DialogResult.Yes)
        Click(frm.LinkLabelDel)
        Assert.Equal(0, Sql("select count(*) from sqlite_master where name='客户化_费用报销单'").Rows(0)(0))
        Assert.True(frm.LinkLabel1.Enabled)
    End Sub

    <Fact>
    Public Sub AnExistingTableAndItsDataStayWhenTheNewFieldsAreCancelled()
        OpenNewTemplate()
        DBBase.AppDB.ExecuteSql(sysParams, "create table 客户化_费用报销单 (报销人 varchar(255))")
        DBBase.AppDB.ExecuteSql(sysParams, "insert into 客户化_费用报销单 values ('张三')")
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        ' Yes to rebuilding the table of that name, then the field dialog is closed.
        AnswerMessage(DialogResult.Yes)
        WhenShown("frmBillExcelField", Sub(f) f.Close())
        Click(frm.LinkLabel1)
        Assert.Equal("张三", Sql("select 报销人 from 客户化_费用报销单").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CellSettingsFromTheRightClickMenu()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        ' A fixed drop-down: its values go to AA1:AA3.
        SelectCells("A9")
        WhenShown("frmValues", Sub(f)
                                   Dim dlg As frmValues = f
                                   dlg.TextBox1.Text = "交通费" & vbCrLf & "餐费" & vbCrLf & "住宿费" & vbCrLf
                                   dlg.OK.PerformClick()
                               End Sub)
        frm.ComdataToolStripMenuItem.PerformClick()
        Assert.Equal({"交通费", "餐费", "住宿费", ""}, {Cell("AA1"), Cell("AA2"), Cell("AA3"), Cell("AA4")})
        ' A system default and an initial value.
        SelectCells("B3")
        frm.UserToolStripMenuItem.PerformClick()
        Assert.Equal("[TUSER][USER_NAME]", Cell("B3"))
        Assert.Equal("B3;[TUSER][USER_NAME][SYSTEM]|", frm.mSelectValue)
        SelectCells("B5")
        frm.TDRQToolStripMenuItem.PerformClick()
        Assert.Equal("$提单日期$", Cell("B5"))
        Assert.Equal("B5;提单日期|", frm.mIniDataValue)
        ' An approval node: the post chosen in frmReAudit, its result shown in B13.
        SelectCells("B13")
        WhenShown("frmReAudit", Sub(f)
                                    Dim dlg As frmReAudit = f
                                    dlg.TreeView1.Nodes(0).Checked = True
                                    dlg.CheckBoxModify.Checked = True
                                    dlg.OK.PerformClick()
                                End Sub, Function(f) CType(f, frmReAudit).TreeView1.Nodes.Count > 0)
        frm.ProcessToolStripMenuItem.PerformClick()
        Assert.Equal("$管理员,$", Cell("B13"))
        Assert.Equal({"1", "管理员,", "Y", "B13"}, frm.DVAudit.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString))
        Assert.Equal("▓H0001▓", frm.DVAudit(1, 0).Tag)
    End Sub

    <Fact>
    Public Sub TemplateIsSavedThenPublishedToARoleWhoseUsersGetItsEntry()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        CreateTable()
        SaveTemplate()
        ' The window stays open for 发布单据 and 发布模板.
        Assert.False(frm.IsDisposed)
        Assert.True(frm.ToolStripButton3.Enabled)
        Publish("普通用户")
        Dim formID As String = Sql("select FORM_ID from TFORM").Rows(0)(0).ToString
        Dim rows As DataTable = Sql("select ROLEO_ROLE, ROLEO_OBJECT from TROLE_OBJ where ROLEO_OBJECT_CATALOG='TEMPLATE'")
        Assert.Equal({"BASEUSER", formID}, rows.Rows.Cast(Of DataRow).Single().ItemArray.Select(Function(o) o.ToString))
        Assert.True(frm.IsDisposed)
        LogInAs("zhang", "123456")
        Assert.Contains("费用报销单", Entries())
    End Sub

    <Fact>
    Public Sub TemplateIsSavedThenReopenedForDesignFromItsEntryWhereAChangeIsSaved()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        SelectCells("B13")
        WhenShown("frmReAudit", Sub(f)
                                    Dim dlg As frmReAudit = f
                                    dlg.TreeView1.Nodes(0).Checked = True
                                    dlg.OK.PerformClick()
                                End Sub, Function(f) CType(f, frmReAudit).TreeView1.Nodes.Count > 0)
        frm.ProcessToolStripMenuItem.PerformClick()
        CreateTable()
        SaveTemplate()
        Dim form As DataRow = Sql("select * from TFORM").Rows(0)
        Assert.Equal("费用报销单", form("FORM_NAME"))
        Dim version As DataRow = Sql("select * from TFORM_VERSION").Rows(0)
        Assert.Equal(form("FORM_ID"), version("FORMV_FORM_ID"))
        Dim xsl() As String = version("FORMV_XSL").ToString.Split("●"c)
        Assert.True(File.Exists(xsl(0).Replace("\", "/")))
        Assert.StartsWith(sysParams(3).Replace("\", "/") & "Excels/", xsl(0).Replace("\", "/"))
        Assert.StartsWith("工作表：0:报销单▓独立单元格：报销人;B3|报销日期;B5|▓", xsl(1))
        Dim xml As New Xml.XmlDocument
        xml.LoadXml(version("FORMV_XML").ToString)
        Assert.Equal("▓H0001▓", xml.SelectSingleNode("//XmlData/SaveTable/TFREE_TASK/FREET_HEADSHIP").InnerText)
        Assert.NotNull(xml.SelectSingleNode("//XmlData/SaveTable/TBILL/BILL_NO"))
        Publish("系统管理员")

        ' admin, its creator, opens a new bill from its entry and turns it to design.
        LogInAs("admin", "admin")
        OpenEntry("费用报销单")
        Assert.Equal("new", frm.mType)
        Assert.True(frm.ToolStripButton9.Visible)
        TurnToDesign()
        Assert.Equal({"报销单", "差旅明细"}, frm.ComboBoxSheeet.Items.Cast(Of String)())
        Assert.Equal("报销人", frm.DataGridView1(0, 0).Value)
        Assert.Equal("A8:C8", frm.TextBoxQY.Text)
        Assert.Equal("费用报销单", frm.TextBoxTable.Text)
        Assert.Equal("管理员,", frm.DVAudit(1, 0).Value)
        Assert.Equal("保存修改", frm.ToolStripButton2.Text)

        ' A caption typed and kept by 保存修改; the next bill from the entry shows it.
        View.GetLock()
        Try
            View.ActiveWorksheet.Cells("C1").Value = "（2024版）"
        Finally
            View.ReleaseLock()
        End Try
        AnswerMessage(DialogResult.OK)
        Click(frm.LinkLabel14)
        Dim saved() As String = Sql("select FORMV_XSL from TFORM_VERSION").Rows(0)(0).ToString.Split("●"c)
        Assert.NotEqual(xsl(0), saved(0))
        Assert.StartsWith("工作表：0:报销单▓独立单元格：报销人;B3|报销日期;B5|▓", saved(1))
        frm.Close()
        OpenEntry("费用报销单")
        Assert.Equal("（2024版）", Cell("C1"))
    End Sub

    <Fact>
    Public Sub CopyIsSavedAsXlsWithBothSheets()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        SelectCells("B3")
        frm.TDToolStripMenuItem.PerformClick()
        Dim copy As String = IO.Path.Combine(IO.Path.GetTempPath(), "template-copy-" & Guid.NewGuid().ToString() & ".xls")
        AnswerFileDialog(copy)
        frm.ToolStripButton10.PerformClick()
        Dim saved As IWorkbook = Factory.GetWorkbook(copy, Globalization.CultureInfo.CurrentCulture)
        Assert.Equal(2, saved.Worksheets.Count)
        Assert.Equal("$提单人$", saved.Worksheets("报销单").Cells("B3").Value)
        Assert.Equal("李四", saved.Worksheets("差旅明细").Cells("B3").Value)
    End Sub

    ' ---- the rules ----

    <Fact>
    Public Sub SheetConfigurationIsSavedAndReadBackWhenSheetsSwitch()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        SelectCells("B3")
        frm.TDToolStripMenuItem.PerformClick()
        CreateTable()
        Dim saved As String = frm.mSheetConfig(0)
        Assert.Equal("工作表：0:报销单▓独立单元格：报销人;B3|报销日期;B5|▓重复区域：A8:C8▓开始行：9▓结束行：报销人|B3:为空▓数据表：客户化_费用报销单▓" &
                     "字段属性：独立;报销人;B3;文本;varchar(255)|独立;报销日期;B5;日期;datetime|重复;项目;A8;文本;varchar(255)|重复;金额;B8;文本;varchar(255)|重复;备注;C8;文本;varchar(255)|▓" &
                     "模板标识：A1:费用报销单▓数据验证：B14▓数据选取：▓是否只提交当前sheet：1▓初始化数据：B3;提单人|▓", saved)
        ' The other sheet has no mapping yet; coming back reads this one back into the panel.
        frm.ComboBoxSheeet.SelectedIndex = 1
        Assert.Equal(0, frm.DataGridView1.RowCount)
        Assert.Equal("", frm.mIniDataValue)
        frm.ComboBoxSheeet.SelectedIndex = 0
        Assert.Equal(2, frm.DataGridView1.RowCount)
        Assert.Equal("A8:C8", frm.TextBoxQY.Text)
        Assert.Equal({"报销人|B3", "为空"}, {frm.ComboBox1.Text, frm.ComboBox2.Text})
        Assert.Equal("B3;提单人|", frm.mIniDataValue)
        ' The template keeps its marker when the tabs switch.
        Assert.Equal("$提单人$", Cell("B3"))
    End Sub

    <Fact>
    Public Sub CreateTableIsBuiltFromTheFieldsAsConfirmed()
        OpenNewTemplate()
        OpenFileForDesign(MakeXls())
        MapFirstSheet()
        ' 金额 is made a number, 备注 is left out by clearing its name.
        CreateTable(Sub(grid)
                        grid(3, 3).Value = "数字"
                        grid(1, 4).Value = ""
                    End Sub)
        Dim columns As String = String.Join(",", Sql("pragma table_info('客户化_费用报销单')").Rows.Cast(Of DataRow).Select(Function(r) r("name") & " " & r("type")))
        Assert.Equal("报销人 varchar(255),报销日期 datetime,项目 varchar(255),金额 float," &
                     "提单人_系统 varchar(50),提单人部门_系统 varchar(50),提单日期_系统 datetime,单据类型_系统 varchar(50),单据号_系统 varchar(50),单据状态_系统 varchar(50),BILL_ID_系统 varchar(50),ID_系统 INTEGER", columns)
        Assert.Equal("独立;报销人;B3;文本;varchar(255)|独立;报销日期;B5;日期;datetime|重复;项目;A8;文本;varchar(255)|重复;金额;B8;数字;float|", frm.LinkLabel1.Tag)
    End Sub

End Class
