Imports System.IO
Imports DBBase
Imports System.Reflection
Imports System.Runtime.Serialization
Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms

''' <summary>
''' The bill life cycle: 张三 fills a bill from a published template and submits it,
''' 李四 (部门经理) and admin (管理员) approve or reject it; read-only view with progress,
''' revisions, attachments, collected data and print preview. Each test drives frmBillExcell and
''' its openers as the program joins them; the modal windows are answered as a user would.
''' </summary>
Public Class BillLifeCycleTests
    Implements IDisposable

    ''' <summary>
    ''' One Answerer per test. Its timer answers modal windows for the whole test and is stopped in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly mAnswers As New Answerer()
    ''' <summary>
    ''' Bill numbers are today's date as yyyyMMdd followed by a four-digit counter, so the first
    ''' bill of the day ends in 0001.
    ''' </summary>
    Private ReadOnly mToday As String = Now.ToString("yyyyMMdd")
    ''' <summary>
    ''' The FORM_ID of the template made by MakeTemplate; tests compare bills and rights against it.
    ''' </summary>
    Private ReadOnly mFormId As String

    Public Sub New()
        FreshAccountSet()
        G_Main = New frmMain()
        ' The main window as it stands after the login, whose dialog LoginAs stands in for.
        RemoveHandler G_Main.Load, DirectCast([Delegate].CreateDelegate(GetType(EventHandler), G_Main, "frmMain_Load"), EventHandler)
        G_Main.Show()
        ' The template is published before the first LoginAs, because logging in lists the
        ' templates published to the user's role.
        mFormId = MakeTemplate()
        ' Each test starts as u001, the user who fills bills.
        LoginAs("u001")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The answerer is disposed first, so its timer does not act on forms that close along with
        ' G_Main.
        mAnswers.Dispose()
        G_Main.Dispose()
        ' The files the jobs keep: bills and templates, the file store, local copies, attachments.
        For Each folder As String In {Path.Combine(AccountSetFolder, "Excels"), Path.Combine(AccountSetFolder, "FileServer"), G_StartPath & "Temp", G_StartPath & "BillAtt"}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
    End Sub

    ' ---------------------------------------------------------------- jobs

    <Fact>
    Public Sub NewBillGetsItsNumberUserDateAndDepartment_AndADatePicked()
        Dim frm As frmBillExcell = OpenNewBill()
        ' The first bill of the day gets mToday & "0001". The template's initial-data config
        ' writes the number to B2, the date to D2, the user to B3 and the department to D3.
        Assert.Equal(mToday & "0001", frm.mBillNo)
        Assert.Equal(mToday & "0001", Cell(frm, "B2"))
        Assert.Equal(Now.ToString("yyyy-MM-dd"), Cell(frm, "D2"))
        Assert.Equal("张三", Cell(frm, "B3"))
        Assert.Equal("财务部", Cell(frm, "D3"))

        ' SelectCell waits until TextBoxSel shows D4. The date menu item then writes the date that
        ' the Answerer picks into the selected cell as yyyy-MM-dd.
        SelectCell(frm, "D4")
        mAnswers.PickDate = New Date(2024, 6, 15)
        frm.DateToolStripMenuItem.PerformClick()
        Assert.Equal("2024-06-15", Cell(frm, "D4"))
    End Sub

    <Fact>
    Public Sub ValueInTheValidationCellBlocksSubmission()
        Dim frm As frmBillExcell = OpenNewBill()
        ' B4 is empty, so the validation cell F1 reads 请填写金额. Submitting shows that text, stores
        ' no TBILL row and leaves the form open.
        frm.ToolStripButtonModify.PerformClick()
        Assert.Contains("请填写金额", mAnswers.Said)
        Assert.Empty(Rows("select * from TBILL where BILL_NO='" & frm.mBillNo & "'"))
        Assert.False(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub SubmitStoresTheBillItsDataItsFileAndTheFirstTask()
        ' Counted before submitting, so the 我发布的单据 entry can be checked to grow by exactly one.
        Dim published As Integer = Rows("select * from TBILL where BILL_SUBMIT_USER='u001'").Count
        Dim billNo As String = SubmitBill("1200", "出差")

        Dim bill As DataRow = BillOf(billNo)
        ' A submitted bill is in approval (APP) and waits on the first step's post name, stored as
        ' "部门经理," with its trailing comma from FlowStep's desc.
        Assert.Equal("APP", bill("BILL_FLAG"))
        Assert.Equal("部门经理,", bill("BILL_CURRENT_HEADSHIP"))
        ' Exactly one TBILL_DATA revision exists, and the file it names is on disk.
        Dim data As DataRow = Rows("select * from TBILL_DATA").Single()
        Assert.True(File.Exists(data("BILLD_FILE").ToString()))
        ' The cells mapped in the sheet config (B4 amount, B5 reason) land in 客户化_报销, and the _系统
        ' columns are filled from the bill.
        Dim row As DataRow = Rows("select * from 客户化_报销").Single()
        Assert.Equal(1200.0, CDbl(row("报销金额")))
        Assert.Equal("出差", row("事由"))
        Assert.Equal(billNo, row("单据号_系统"))
        Assert.Equal("张三", row("提单人_系统"))
        Assert.Equal("未完成", row("单据状态_系统"))
        Assert.Equal("费用报销单", row("单据类型_系统"))
        ' The first task comes from the first flow step: post ids ▓H0002▓ and B7 as the cell for
        ' its result.
        Dim task As DataRow = Rows("select * from TWFE_TASK where TASK_FORM_ID='" & bill("BILL_ID").ToString & "'").Single()
        Assert.Equal("▓H0002▓", task("TASK_HEADSHIP"))
        Assert.Equal("B7", task("TASK_ACTION"))

        ' 我的应用: the filler's "我发布的单据" now counts the bill too.
        G_Main.getUserApplyCount(AppDB.getDataSet(sysParams, "select * from TDATA_SQL"))
        Pump(Function() G_Main.UserApply1.ListView1.Items(2).Text = "我发布的单据 (" & (published + 1) & ")")
    End Sub

    <Fact>
    Public Sub ApproverSeesTheBillWithItsProgressAndApprovesIt()
        Dim billNo As String = SubmitBill("1200", "出差")
        LoginAs("u002")
        ' After logging in as u002, the new task is u002's only to-do.
        Assert.Equal("待办 (1)", G_Main.UserApply1.ListView1.Items(0).Text)

        Dim frm As frmBillExcell = OpenFromList("1.12.3.5", billNo)
        Assert.Equal("audit", frm.mType)
        Assert.Equal("进行中...", Cell(frm, "B7"))
        ' Agreeing marks the task done (1) with "同意：" plus the opinion and moves the bill on to
        ' 管理员. The H0001 task stays open (0).
        Audit(frm, agree:=True, opinion:="情况属实")

        Dim bill As DataRow = BillOf(billNo)
        Assert.Equal("APP", bill("BILL_FLAG"))
        Assert.Equal("管理员,", bill("BILL_CURRENT_HEADSHIP"))
        Dim done As DataRow = Rows("select * from TWFE_TASK where TASK_HEADSHIP='▓H0002▓'").Single()
        Assert.Equal(1L, done("TASK_FLAG"))
        Assert.Equal("同意：情况属实", done("TASK_RESULT"))
        Assert.Equal("u002", done("TASK_LAST_USER"))
        Assert.Equal(0L, Rows("select * from TWFE_TASK where TASK_HEADSHIP='▓H0001▓'").Single()("TASK_FLAG"))

        ' The next post's approver closes the flow.
        LoginAs("admin")
        frm = OpenFromList("1.12.3.5", billNo)
        ' The first step's cell now shows its approver's name with the stored result.
        Assert.Equal("李四(同意：情况属实)", Cell(frm, "B7"))
        ' The last step's approval closes the flow: flag CLOSE, state 已完成, and both tasks done.
        Audit(frm, agree:=True, opinion:="")
        Assert.Equal("CLOSE", BillOf(billNo)("BILL_FLAG"))
        Assert.Equal("已完成", Rows("select * from 客户化_报销").Single()("单据状态_系统"))
        Assert.Equal(2, Rows("select * from TWFE_TASK where TASK_FLAG=1").Count)
    End Sub

    <Fact>
    Public Sub ApproverRejectsTheBill()
        Dim billNo As String = SubmitBill("800", "培训")
        LoginAs("u002")
        ' A rejection ends the flow: flag NO, no current post, state 已驳回, and "驳回：" plus the
        ' opinion as the task result.
        Audit(OpenFromList("1.12.3.5", billNo), agree:=False, opinion:="发票不全")

        Dim bill As DataRow = BillOf(billNo)
        Assert.Equal("NO", bill("BILL_FLAG"))
        Assert.Equal("", bill("BILL_CURRENT_HEADSHIP"))
        Assert.Equal("已驳回", Rows("select * from 客户化_报销").Single()("单据状态_系统"))
        Assert.Equal("驳回：发票不全", Rows("select * from TWFE_TASK where TASK_FORM_ID='" & bill("BILL_ID").ToString & "'").Single()("TASK_RESULT"))
    End Sub

    <Fact>
    Public Sub FillerViewsTheSubmittedBillReadOnlyWithItsProgress()
        Dim billNo As String = SubmitBill("1200", "出差")
        Dim frm As frmBillExcell = OpenFromList("1.12.3.2", billNo)
        Assert.Equal("read", frm.mType)
        Assert.Equal("1200", Cell(frm, "B4"))
        Assert.Equal("张三", Cell(frm, "B3"))
        Assert.Equal("进行中...", Cell(frm, "B7"))
        Assert.False(frm.ToolStripButtonModify.Visible)
        Assert.False(frm.ToolStripButtonAgree.Visible)
    End Sub

    <Fact>
    Public Sub AModifiedBillListsItsRevisions_AndTheOlderOneOpensAsASnapshot()
        Dim billNo As String = SubmitBill("1200", "出差")
        ' 部门经理's step may modify the bill (FREET_TYPE Y): 修改保存 stores a new revision.
        LoginAs("u002")
        Dim frm As frmBillExcell = OpenFromList("1.12.3.5", billNo)
        ' The first step's FREET_TYPE is Y, which turns the modify button into 修改保存.
        Assert.Equal("修改保存", frm.ToolStripButtonModify.Text)
        SetCell(frm, "B5", "出差（已核）")
        ' Saving a change stores a second TBILL_DATA revision.
        frm.ToolStripButtonModify.PerformClick()
        Assert.Contains("修改成功！", mAnswers.Said)
        Assert.Equal(2, Rows("select * from TBILL_DATA").Count)
        ' Approving then writes the task progress to the new revision; the first one stays as filled.
        Dim firstXml As Object = Rows("select * from TBILL_DATA order by BILLD_ORDER")(0)("BILLD_XML")
        Audit(frm, agree:=True, opinion:="")
        Assert.Equal(firstXml, Rows("select * from TBILL_DATA order by BILLD_ORDER")(0)("BILLD_XML"))

        LoginAs("u001")
        frm = OpenFromList("1.12.3.2", billNo)
        Assert.Equal("出差（已核）", Cell(frm, "B5"))
        ' The revision menu fills in the background, so Pump waits for both entries; the first,
        ' ending in 填单, is the original fill.
        Pump(Function() frm.ToolStripDropDownButtonMod.DropDownItems.Count = 2)
        Assert.EndsWith("填单", frm.ToolStripDropDownButtonMod.DropDownItems(0).Text)

        ' Clicking that entry opens a separate form in mode "file" whose B5 holds the value from
        ' before the change.
        frm.ToolStripDropDownButtonMod.DropDownItems(0).PerformClick()
        Dim snapshot As frmBillExcell = G_Main.MdiChildren.OfType(Of frmBillExcell).Single(Function(f) f.mType = "file")
        Assert.StartsWith("文件快照：", snapshot.Text)
        Pump(Function() Cell(snapshot, "B5") = "出差")
    End Sub

    <Fact>
    Public Sub AttachmentIsAddedOpenedSavedElsewhereAndRemoved()
        Dim billNo As String = SubmitBill("1200", "出差")
        Dim frm As frmBillExcell = OpenFromList("1.12.3.2", billNo)
        Assert.True(frm.ToolStripButton5.Visible)
        ' ToolStripButton5 is available on a read-only bill and shows the attachment panel with
        ' its ListFile.
        frm.ToolStripButton5.PerformClick()
        Assert.True(frm.PanelDown.Visible)
        Dim list As ListFile = frm.PanelDown.Controls.OfType(Of ListFile).Single()

        Dim source As String = Path.Combine(Path.GetTempPath(), "发票" & GetNewGUID() & ".docx")
        File.WriteAllText(source, "invoice 1200")
        ' The Answerer types this path into the open-file dialog that ToolStripButton5 of the list
        ' brings up.
        mAnswers.FileName = source
        list.ToolStripButton5.PerformClick()
        Pump(Function() list.ListView1.Items.Count = 1)
        Dim item As ListViewItem = list.ListView1.Items(0)
        Assert.Equal(Path.GetFileName(source), item.Text)
        ' The item's Tag is the stored relative path BILLATT_DIR, which keeps the source's
        ' extension.
        Assert.Equal(item.Tag, Rows("select * from TBILL_ATTACHMENT").Single()("BILLATT_DIR"))
        Assert.EndsWith(".docx", item.Tag.ToString())

        item.Selected = True
        ' Opening the item puts a copy under G_StartPath with the source's text. Backslashes are
        ' turned to '/' so the path resolves where '/' is the separator.
        list.ToolStripButton1.PerformClick()
        Assert.Equal("invoice 1200", File.ReadAllText((G_StartPath & item.Tag.ToString()).Replace("\", "/")))

        Dim copy As String = Path.Combine(Path.GetTempPath(), GetNewGUID() & ".txt")
        mAnswers.FileName = copy
        ' Save-as writes the attachment to the name the Answerer supplies.
        list.SaveasToolStripMenuItem.PerformClick()
        Assert.Equal("invoice 1200", File.ReadAllText(copy))

        ' ToolStripButton6 removes the selected attachment from the list and its TBILL_ATTACHMENT
        ' row.
        list.ToolStripButton6.PerformClick()
        Assert.Equal(0, list.ListView1.Items.Count)
        Assert.Equal(0, Rows("select * from TBILL_ATTACHMENT").Count)
        File.Delete(source) : File.Delete(copy)
    End Sub

    <Fact>
    Public Sub MyCollectedDataOpensTheUsersRowsOfTheTemplatesTable()
        Dim frm As frmBillExcell = OpenNewBill()
        ' ToolStripButton1 opens frmMainData on the template's table, named 我的_ plus the table
        ' suffix and limited to rows whose 提单人_系统 is the current user's name.
        Assert.True(frm.ToolStripButton1.Visible)
        frm.ToolStripButton1.PerformClick()

        Dim data As frmMainData = G_Main.MdiChildren.OfType(Of frmMainData).Single()
        Assert.Equal("我的_报销", data.TabText)
        Assert.Equal("select * from 客户化_报销 where 提单人_系统='张三' ", data.mSql)
    End Sub

    <Fact>
    Public Sub BillIsPrintPreviewed()
        Dim frm As frmBillExcell = OpenNewBill()
        ' The Answerer closes the print preview and records "preview".
        frm.YulanToolStripMenuItem.PerformClick()
        Assert.Contains("preview", mAnswers.Said)
    End Sub

    ' ---------------------------------------------------------------- rules

    <Fact>
    Public Sub BillNumbersFollowTodaysHighestNumberOfTheAccountSet()
        ' Three numbers are seeded: two from today (0001 and 0004) and one from yesterday (0009).
        ' The next number is today's highest plus one, 0005, and yesterday's is ignored.
        For Each no As String In {mToday & "0001", mToday & "0004", Now.AddDays(-1).ToString("yyyyMMdd") & "0009"}
            AppDB.AddNew(sysParams, "TBILL", "BILL_ID", {"BILL_NO〓" & no}, True)
        Next
        Assert.Equal(mToday & "0005", BillNoGenerator.GenerateBillNo(sysParams, sysParams(5), Nothing))
    End Sub

    <Fact>
    Public Sub ARevisionWhoseDataCannotBeStoredIsNotReportedAsSaved()
        Dim billNo As String = SubmitBill("1200", "出差")
        LoginAs("u002")
        Dim frm As frmBillExcell = OpenFromList("1.12.3.5", billNo)
        ' With 事由 renamed, the mapped field has no column, so saving the revision fails. The
        ' message names 事由, no success is reported and there is still one revision.
        AppDB.getDataSet(sysParams, "alter table 客户化_报销 rename column 事由 to 说明")
        frm.ToolStripButtonModify.PerformClick()
        Assert.Contains(mAnswers.Said, Function(s) s.Contains("事由"))
        Assert.DoesNotContain("修改成功！", mAnswers.Said)
        Assert.Equal(1, Rows("select * from TBILL_DATA").Count)
    End Sub

    <Fact>
    Public Sub AnApprovalWhoseStepCannotBeStoredIsShownAsAnError()
        Dim billNo As String = SubmitBill("800", "培训")
        LoginAs("u002")
        Dim frm As frmBillExcell = OpenFromList("1.12.3.5", billNo)
        ' Renaming the status column makes the rejection's update fail. Pump waits for the toolbar
        ' to be re-enabled or the form to close, and the form stays open with a 审批出错！ message
        ' naming the column.
        AppDB.getDataSet(sysParams, "alter table 客户化_报销 rename column 单据状态_系统 to 状态")
        frm.ToolStripButtonNo.PerformClick()
        Pump(Function() frm.ToolStrip1.Enabled OrElse frm.IsDisposed)
        Assert.Contains(mAnswers.Said, Function(s) s.StartsWith("审批出错！") AndAlso s.Contains("单据状态_系统"))
        Assert.False(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub AFirstTaskThatCannotBeStoredIsShown_WithOrWithoutAFlow()
        ' Without TASK_HEADSHIP_NAME the first task cannot be stored. The message ends with the
        ' name of the method that tried, makeFreeTask.
        AppDB.getDataSet(sysParams, "alter table TWFE_TASK rename column TASK_HEADSHIP_NAME to TASK_POST")
        SubmitBill("1200", "出差")
        Assert.Contains(mAnswers.Said, Function(s) s.Contains("TASK_HEADSHIP_NAME") AndAlso s.EndsWith("makeFreeTask"))

        ' Renaming the TFREE_TASK nodes leaves the template with no flow steps, so the other path,
        ' makeSpaceTask, runs and fails on the same column.
        AppDB.getDataSet(sysParams, "update TFORM_VERSION set FORMV_XML=replace(FORMV_XML, 'TFREE_TASK', 'TFREE_STEP')")
        SubmitBill("800", "培训")
        Assert.Contains(mAnswers.Said, Function(s) s.Contains("TASK_HEADSHIP_NAME") AndAlso s.EndsWith("makeSpaceTask"))
    End Sub

    <Fact>
    Public Sub AFileWithoutTheTemplatesMarkIsRefusedForANewBill()
        Dim frm As frmBillExcell = OpenNewBill()
        Dim view As New WorkbookView()
        view.ActiveWorksheet.Cells("B4").Value = "1200"
        ' This workbook's A1 lacks the template mark. The Answerer picks it in the open dialog
        ' behind ToolStripButtonExcel, and the load is refused with a message naming the expected
        ' A1 value.
        mAnswers.FileName = Path.Combine(Path.GetTempPath(), GetNewGUID() & ".xls")
        view.ActiveWorksheet.SaveAs(mAnswers.FileName, FileFormat.Excel8)
        view.Dispose()
        frm.ToolStripButtonExcel.PerformClick()
        Assert.Contains("当前打开的文件和模板标识不匹配！请打开 A1 单元格值为：费用报销单", mAnswers.Said)
        File.Delete(mAnswers.FileName)
    End Sub

    <Fact>
    Public Sub ABillOfAnXlsxTemplateIsStoredUnderTheNameOfTheFormatWritten()
        Dim xsl As String = Rows("select FORMV_XSL from TFORM_VERSION")(0)(0).ToString()
        ' FORMV_XSL is "file●config◆", so the part before ● is the workbook's path.
        Dim file As String = xsl.Split("●"c)(0)
        IO.File.Copy(file.Replace("\", "/"), (file & "x").Replace("\", "/"))
        ' The template is pointed at an .xlsx copy; the submitted bill's file is still stored with
        ' .xls, the format it is written in.
        AppDB.UpdateData(sysParams, "TFORM_VERSION", "FORMV_FORM_ID", mFormId, False, {"FORMV_XSL〓" & xsl.Replace(file, file & "x")})
        SubmitBill("1200", "出差")
        Assert.EndsWith(".xls", Rows("select * from TBILL_DATA").Single()("BILLD_FILE").ToString())
    End Sub

    <Fact>
    Public Sub StepsOfAnUnknownTaskTypeStillMoveTheBillOn()
        ' The step type 业务审批 is replaced by 其他, and the bill still moves from 部门经理 to 管理员.
        AppDB.getDataSet(sysParams, "update TFORM_VERSION set FORMV_XML=replace(FORMV_XML, '>业务审批<', '>其他<')")
        Dim billNo As String = SubmitBill("1200", "出差")
        Assert.Equal("部门经理,", BillOf(billNo)("BILL_CURRENT_HEADSHIP"))
        LoginAs("u002")
        Audit(OpenFromList("1.12.3.5", billNo), agree:=True, opinion:="")
        Assert.Equal("管理员,", BillOf(billNo)("BILL_CURRENT_HEADSHIP"))
    End Sub

    <Fact>
    Public Sub ABillSavedAgainKeepsItsRow_AndAValueItsColumnCannotHoldFailsTheSave()
        Dim billNo As String = SubmitBill("1200", "出差")
        Dim billId As String = BillOf(billNo)("BILL_ID").ToString()
        ' The smallest XML BillAdd accepts here: one TBILL node with an amount and an empty
        ' BILL_NO.
        Dim xml As String = "<XmlData><SaveTable><TBILL><BILL_NO /><BILL_AMOUNT>1300</BILL_AMOUNT></TBILL></SaveTable></XmlData>"
        Dim saved As String = ""
        ' With the existing BILL_ID, BillAdd updates that bill's row rather than adding one, so
        ' its amount becomes 1300. Settle waits for any work it starts.
        Settle(Sub() BillAdd(sysParams, "", xml, "", "", "", billId, saved, "", "", "", ""))
        Assert.Equal(1300.0, CDbl(BillOf(billNo)("BILL_AMOUNT")))

        Dim bills As Integer = Rows("select * from TBILL").Count
        ' With no id and 一千 in the numeric amount, BillAdd throws and the TBILL row count stays
        ' the same.
        Assert.ThrowsAny(Of Exception)(Sub() BillAdd(sysParams, "", xml.Replace("1300", "一千"), "", "", "", "", saved, "", "", "", ""))
        Assert.Equal(bills, Rows("select * from TBILL").Count)
    End Sub

    <Fact>
    Public Sub TaskXmlAfterAnApproval()
        Dim billNo As String = SubmitBill("1200", "出差")
        LoginAs("u002")
        Audit(OpenFromList("1.12.3.5", billNo), agree:=True, opinion:="同意报销")

        ' After approval the first step is 已处理 with flag "1", the opinion and the approver's name,
        ' and the second is 进行中... with no approver.
        Dim steps = TaskSteps()
        Assert.Equal("已处理", steps(0)("FREET_STATUS"))
        Assert.Equal("1", steps(0)("FREET_FLAG"))
        Assert.Equal("同意报销", steps(0)("FREET_COMMENTS"))
        Assert.Equal("李四", steps(0)("FREET_AUDIT_USER"))
        Assert.Equal("进行中...", steps(1)("FREET_STATUS"))
        Assert.Equal("", steps(1)("FREET_AUDIT_USER"))
    End Sub

    <Fact>
    Public Sub TaskXmlAfterARejection()
        Dim billNo As String = SubmitBill("1200", "出差")
        LoginAs("u002")
        Audit(OpenFromList("1.12.3.5", billNo), agree:=False, opinion:="不符合规定")

        Dim steps = TaskSteps()
        ' After rejection the first step is 已驳回 with the opinion, and the second is 中止 with an
        ' empty flag.
        Assert.Equal("已驳回", steps(0)("FREET_STATUS"))
        Assert.Equal("不符合规定", steps(0)("FREET_COMMENTS"))
        Assert.Equal("中止", steps(1)("FREET_STATUS"))
        Assert.Equal("", steps(1)("FREET_FLAG"))
    End Sub

    <Fact>
    Public Sub TemplatePublishedToTheUsersRoleIsHisEntryForANewBill()
        ' The login (getUserRolesName) lists the templates published to 张三's role BASEUSER; a
        ' second login lists the entries anew.
        LoginAs("u001")
        ' The constructor already logged in once, so a single entry here shows that the second
        ' login does not list the template twice.
        Assert.Single(G_Main.UserApply1.ListView1.Items.Cast(Of ListViewItem).Where(Function(i) i.Text = "费用报销单"))
        Dim frm As frmBillExcell = OpenNewBill()
        ' The entry opens a new bill ("new") on this template.
        Assert.Equal("new", frm.mType)
        Assert.Equal(mFormId, frm.mFormID)
    End Sub

    <Fact>
    Public Sub ModifyTemplateIsOfferedToTheTemplatesCreatorAndToRootOnly()
        ' 张三, who did not make the template (admin did).
        Dim frm As frmBillExcell = OpenNewBill()
        ' ToolStripButton9 is hidden for u001 while admin is the template's creator.
        Assert.False(frm.ToolStripButton9.Visible)
        frm.Close()
        ' Once u001 is the creator and logs in again, the button shows.
        AppDB.getDataSet(sysParams, "update TFORM set FORM_CREATE_USER='u001'")
        LoginAs("u001")
        frm = OpenNewBill()
        Assert.True(frm.ToolStripButton9.Visible)
        frm.Close()
        ' The root user, to whom it is published too.
        AppDB.AddNew(sysParams, "TROLE_OBJ", "", {"ROLEO_ROLE〓ADMIN", "ROLEO_SITE〓S0001", "ROLEO_OBJECT〓" & mFormId, "ROLEO_OBJECT_CATALOG〓TEMPLATE"}, False)
        LoginAs("admin")
        Assert.True(OpenNewBill().ToolStripButton9.Visible)
    End Sub

    ' ---------------------------------------------------------------- 我的应用 after login

    <Fact>
    Public Sub ABaseUserHasTheEntriesOfHisRoleAndItsTemplates()
        ' 张三 (BASEUSER), logged in by the constructor; admin (ADMIN) has every entry.
        Assert.Equal({"待办", "已处理", "我发布的单据", "费用报销单"}, EntryNames())
        LoginAs("admin")
        Assert.Equal({"待办", "已处理", "我发布的单据", "新建模板", "部门管理", "职位管理", "角色管理", "用户管理"}, EntryNames())
    End Sub

    <Fact>
    Public Sub AnEntryIsListedWhenItsRightNamesOneOfTheUsersRolesWhole()
        ' 王五 holds BASEUSER and R0001.
        AppDB.getDataSet(sysParams, "update TUI set UI_RIGHT='▓ADMIN▓▓R0001▓' where UI_SID='1.2.1.1'")
        AppDB.getDataSet(sysParams, "update TUI set UI_RIGHT='▓R00011▓' where UI_SID='1.2.1.6'")
        LoginAs("u003")
        Assert.Equal({"待办", "已处理", "我发布的单据", "部门管理", "费用报销单"}, EntryNames())
    End Sub

    <Fact>
    Public Sub AHandledTaskLeavesTheToDoCountAndListForTheHandledOnes()
        Dim billNo As String = SubmitBill("1200", "出差")
        LoginAs("u002")
        Assert.Equal("待办 (1)", Entry("待办"))
        ' ListedBills opens or refreshes the list screen and reads its 单号 column.
        Assert.Equal({billNo}, ListedBills("1.12.3.5"))

        Audit(OpenFromList("1.12.3.5", billNo), agree:=True, opinion:="")
        ' Cleared so that any notification the next login raises would show in TitleText.
        G_Main.PopupNotifier1.TitleText = ""
        LoginAs("u002")
        Assert.Equal("待办 (0)", Entry("待办"))
        Assert.Empty(ListedBills("1.12.3.5"))
        Assert.Equal("", G_Main.PopupNotifier1.TitleText)
        ' The handled task moves from the to-do count and list to 已处理 and its list 1.12.3.3.
        Assert.Equal("已处理 (1)", Entry("已处理"))
        Assert.Equal({billNo}, ListedBills("1.12.3.3"))
    End Sub

    <Fact>
    Public Sub ATaskWaitsForTheNextPostOnly_RootListsEveryWaitingTask_AndMyBillsListsEachBillOnce()
        Dim approved As String = SubmitBill("1200", "出差")
        Dim rejected As String = SubmitBill("800", "培训")
        LoginAs("u002")
        Audit(OpenFromList("1.12.3.5", approved), agree:=True, opinion:="")
        Audit(OpenFromList("1.12.3.5", rejected), agree:=False, opinion:="发票不全")

        ' admin's post 管理员 has the approved bill's next step; the seed's bill waits for admin.
        LoginAs("admin")
        ' admin waits on the approved bill's second step and on the seed's bill, seed first, but
        ' not on the rejected bill. Approving one leaves 1.
        Assert.Equal("待办 (2)", Entry("待办"))
        Assert.Equal({"202401020001", approved}, ListedBills("1.12.3.5"))
        Audit(OpenFromList("1.12.3.5", approved), agree:=True, opinion:="")
        LoginAs("admin")
        Assert.Equal("待办 (1)", Entry("待办"))
        Assert.Equal({"202401020001"}, ListedBills("1.12.3.5"))

        LoginAs("u001")
        ' u001's list holds the two bills submitted here and one from the seed, each once. The
        ' states read by 单号 are CLOSE and NO.
        Assert.Equal("我发布的单据 (3)", Entry("我发布的单据"))
        Dim states As Dictionary(Of String, String) = ListedRows("1.12.3.2").ToDictionary(Function(r) r.Cells("单号").Value.ToString, Function(r) r.Cells("单据状态").Value.ToString)
        Assert.Equal(3, states.Count)
        Assert.Equal("CLOSE", states(approved))
        Assert.Equal("NO", states(rejected))
    End Sub

    ' ---------------------------------------------------------------- the program's paths

    ''' <summary>
    ''' sysParams and the globals as frmLG.checkUser sets them, then "我的应用" as the main window
    ''' lists it after the login (get_UIds and the chain it starts), once no worker of it is left.
    ''' </summary>
    Private Sub LoginAs(ByVal userId As String)
        ' One VUSER row gives the user's site, accounting system, name and department name.
        Dim ds As DataSet = AppDB.getDataSet(sysParams, "select * from VUSER where USER_ID='" & userId & "'")
        Dim dr As DataRow = ds.Tables(0).Rows(0)
        G_Main.UserDS = ds
        ' The same sysParams slots the program reads: 1 user, 0 site, 5 accounting system.
        sysParams(1) = userId
        sysParams(0) = dr("USER_SITE").ToString()
        sysParams(5) = dr("USER_HS_SYSTEM").ToString()
        ' Only admin is treated as the root user.
        G_USER_TYPE = If(userId = "admin", "root", "")
        G_USER_NAME = dr("USER_NAME").ToString()
        G_DEPT_NAME = dr("DEPARTMENT_NAME").ToString()
        ' Settle runs get_UIds and waits until its workers are done, so "我的应用" is complete when
        ' LoginAs returns.
        Settle(AddressOf G_Main.get_UIds)
    End Sub

    ''' <summary>A click on the "我的应用" entry of the published template (UserApply).</summary>
    Private Function OpenNewBill() As frmBillExcell
        ' Clicks the template's entry, then waits until the bill has its number and B2 shows it.
        Dim frm As frmBillExcell = ClickEntry("费用报销单")
        Pump(Function() frm.mBillNo <> "" AndAlso Cell(frm, "B2") <> "")
        Return frm
    End Function

    ''' <summary>The names of the "我的应用" entries, without their counts.</summary>
    Private Shared Function EntryNames() As String()
        ' Keeps the text before " (", so "待办 (1)" gives 待办.
        Return G_Main.UserApply1.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text.Split({" ("}, StringSplitOptions.None)(0)).ToArray()
    End Function

    ''' <summary>The "我的应用" entry of the given name, with its count.</summary>
    Private Shared Function Entry(ByVal name As String) As String
        ' Single fails if the entry is missing or listed twice.
        Return G_Main.UserApply1.ListView1.Items.Cast(Of ListViewItem).Single(Function(i) i.Text.StartsWith(name & " (")).Text
    End Function

    ''' <summary>
    ''' The rows of an entry's list screen (frmMainBasicData), opened as a click on the entry opens
    ''' it, or refreshed when it is open.
    ''' </summary>
    Private Shared Function ListedRows(ByVal uiid As String) As List(Of DataGridViewRow)
        ' The UI id is passed as the caption too. Settle waits until the screen has loaded its
        ' rows.
        Settle(Sub() G_Main.showfrmMainBasicData(uiid, uiid))
        ' The screen is found by mUIID, because the call may have opened a new tab or refreshed an
        ' open one.
        Dim frm As frmMainBasicData = G_Main.MdiChildren.OfType(Of frmMainBasicData).Single(Function(f) f.mUIID = uiid)
        Return frm.DVData.Rows.Cast(Of DataGridViewRow).ToList()
    End Function

    Private Shared Function ListedBills(ByVal uiid As String) As String()
        Return ListedRows(uiid).Select(Function(r) r.Cells("单号").Value.ToString).ToArray()
    End Function

    Private Function SubmitBill(ByVal amount As String, ByVal reason As String) As String
        Dim frm As frmBillExcell = OpenNewBill()
        SetCell(frm, "B4", amount)
        SetCell(frm, "B5", reason)
        ' Submitting closes the form. mBillNo is still read after the form is disposed.
        frm.ToolStripButtonModify.PerformClick()
        Pump(Function() frm.IsDisposed)
        Return frm.mBillNo
    End Function

    ''' <summary>
    ''' A double-click on a row of a bill list (frmMainBasicData):
    ''' show_billFromNo reads only the list's UIID. The bill is shown once its progress is.
    ''' </summary>
    Private Function OpenFromList(ByVal uiid As String, ByVal billNo As String) As frmBillExcell
        ' GetUninitializedObject makes the list form without running its constructor, because
        ' show_billFromNo needs only mUIID. SuppressFinalize keeps the GC from finalizing the
        ' half-built control.
        Dim list As frmMainBasicData = CType(FormatterServices.GetUninitializedObject(GetType(frmMainBasicData)), frmMainBasicData)
        GC.SuppressFinalize(list)
        list.mUIID = uiid
        list.show_billFromNo(billNo)
        ' The bill form's caption is its number.
        Dim frm As frmBillExcell = G_Main.MdiChildren.OfType(Of frmBillExcell).Single(Function(f) f.Text = billNo)
        ' B7 is written once the progress has loaded.
        Pump(Function() Cell(frm, "B7") <> "")
        Return frm
    End Function

    Private Sub Audit(ByVal frm As frmBillExcell, ByVal agree As Boolean, ByVal opinion As String)
        ' The opinion goes in ToolStripComboBox1 before the button. The form closes when the step
        ' is stored, and Pump waits for that.
        frm.ToolStripComboBox1.Text = opinion
        If agree Then frm.ToolStripButtonAgree.PerformClick() Else frm.ToolStripButtonNo.PerformClick()
        Pump(Function() frm.IsDisposed)
    End Sub

    ''' <summary>The TFREE_TASK steps of the bill's stored XML, each as element name → text.</summary>
    Private Function TaskSteps() As List(Of Dictionary(Of String, String))
        Dim doc As New Xml.XmlDocument()
        ' Expects a single revision and reads its steps in document order.
        doc.LoadXml(Rows("select * from TBILL_DATA").Single()("BILLD_XML").ToString())
        Return doc.SelectNodes("//XmlData/SaveTable/TFREE_TASK").Cast(Of Xml.XmlNode)().
            Select(Function(n) n.ChildNodes.Cast(Of Xml.XmlNode)().ToDictionary(Function(c) c.LocalName, Function(c) c.InnerText)).ToList()
    End Function

    ' ---------------------------------------------------------------- the template

    ''' <summary>
    ''' A published template as the template jobs store it: the workbook saved through the
    ''' SpreadsheetGear stand-in in the account set's Excels folder, its 客户化_ table, TFORM and
    ''' TFORM_VERSION (FORMV_XML the flow as getXmlData writes it, two steps; FORMV_XSL
    ''' "file●sheet config◆") and its publication to the users' role.
    ''' </summary>
    Private Function MakeTemplate() As String
        Dim view As New WorkbookView()
        Dim cells As IRange = view.ActiveWorksheet.Cells
        cells("A1").Value = "费用报销单"
        cells("A2").Value = "单号：" : cells("C2").Value = "日期："
        cells("A3").Value = "报销人：" : cells("C3").Value = "部门："
        cells("A4").Value = "金额：" : cells("C4").Value = "发生日期："
        cells("A5").Value = "事由："
        cells("A7").Value = "部门经理：" : cells("C7").Value = "管理员："
        ' F1 reads 请填写金额 while B4 is empty and "" otherwise. The config names F1 as the validation
        ' cell.
        cells("F1").Formula = "=IF(B4="""",""请填写金额"","""")"
        ' The Excels folder lives under sysParams(3); the path is written with '/' for the file
        ' system.
        Directory.CreateDirectory((sysParams(3) & "Excels\").Replace("\", "/"))
        Dim file As String = sysParams(3) & "Excels\" & GetNewGUID() & ".xls"
        view.ActiveWorksheet.SaveAs(file, FileFormat.Excel8)
        view.Dispose()

        ' The table holds the mapped fields plus the _系统 columns that each bill fills, keyed by
        ' the auto-numbered ID_系统.
        AppDB.getDataSet(sysParams, "create table 客户化_报销(报销金额 float,发生日期 datetime,事由 varchar(50),提单人_系统 varchar(50),提单人部门_系统 varchar(50),提单日期_系统 datetime,单据类型_系统 varchar(50),单据号_系统 varchar(50),单据状态_系统 varchar(50),BILL_ID_系统 varchar(50),ID_系统 autoincrement PRIMARY KEY)")
        ' ▓ separates the config fields: cells to fields (报销金额;B4 …), the target table, field
        ' types, the template mark A1:费用报销单, validation F1 and the initial data B2 number, D2
        ' date, B3 user and D3 department.
        Dim config As String = "工作表：0:Sheet1▓独立单元格：报销金额;B4|发生日期;D4|事由;B5|▓重复区域：▓开始行：▓结束行：:▓数据表：客户化_报销▓" &
            "字段属性：独立;报销金额;B4;数字;float|独立;发生日期;D4;日期;datetime|独立;事由;B5;文本;varchar(50)|▓模板标识：A1:费用报销单▓数据验证：F1▓数据选取：▓" &
            "是否只提交当前sheet：1▓初始化数据：B2;单据号|D2;提单日期|B3;提单人|D3;提单人部门|▓"
        ' Two steps: 部门经理 (H0002, may modify, result in B7), then 管理员 (H0001, no modify, result in
        ' D7).
        Dim xml As String = "<XmlData><SaveTable><TBILL><BILL_ID /><BILL_NO /><BILL_SITE /><BILL_HS_SYSTEM /><BILL_TEMPLATE /><BILL_TEMPLATE_TYPE />" &
            "<BILL_USER desc='' /><BILL_SUBMIT_USER desc='' /><BILL_DEPARTMENT desc='' /><BILL_FLAG /><BILL_APPLY /></TBILL>" &
            FlowStep(1, "部门经理,", "▓H0002▓", "Y", "B7") & FlowStep(2, "管理员,", "▓H0001▓", "N", "D7") & "</SaveTable></XmlData>"
        ' AddNew returns the inserted row, which carries the generated FORM_ID.
        Dim formId As String = AppDB.AddNew(sysParams, "TFORM", "FORM_ID", {"FORM_CODE〓BX01", "FORM_NAME〓费用报销单", "FORM_ACTIVE〓Y", "FORM_TYPE〓T-EX", "FORM_CREATE_USER〓admin"}, True).Tables(0).Rows(0)("FORM_ID").ToString()
        AppDB.AddNew(sysParams, "TFORM_VERSION", "FORMV_ID", {"FORMV_FORM_ID〓" & formId, "FORMV_CODE〓BX01", "FORMV_XML〓" & xml, "FORMV_XSL〓" & file & "●" & config & "◆", "FORMV_ACTIVE〓Y"}, True)
        ' No key column, so no key is generated for the publication row to BASEUSER.
        AppDB.AddNew(sysParams, "TROLE_OBJ", "", {"ROLEO_ROLE〓BASEUSER", "ROLEO_SITE〓S0001", "ROLEO_OBJECT〓" & formId, "ROLEO_OBJECT_CATALOG〓TEMPLATE"}, False)
        Return formId
    End Function

    ''' <summary>A TFREE_TASK node as getXmlData writes one from a DVAudit row.</summary>
    Private Shared Function FlowStep(ByVal seq As Integer, ByVal post As String, ByVal postIds As String, ByVal mayModify As String, ByVal resultCell As String) As String
        ' The post name goes in FREET_HEADSHIP's desc and the post ids in its text. mayModify
        ' fills FREET_TYPE and the result cell fills FREET_CONDITION.
        Return "<TFREE_TASK num='1' initial='0'><FREET_BILL_ID /><FREET_SEQ datatype='int' ini_data='Y' formula='@num'>" & seq & "</FREET_SEQ>" &
            "<FREET_HEADSHIP desc='" & post & "' check='noempty' name='审批岗位'>" & postIds & "</FREET_HEADSHIP><FREET_STATUS desc='' name='状态' />" &
            "<FREET_TYPE desc='' name='单据是否修改' >" & mayModify & "</FREET_TYPE><FREET_TASK_TYPE desc='业务审批' check='noempty' name='审批类型' >业务审批</FREET_TASK_TYPE>" &
            "<FREET_CONDITION desc='' name='SQl条件'>" & resultCell & "</FREET_CONDITION><FREET_FLAG desc='' name='标志' /><FREET_COMMENTS name='审批意见'/>" &
            "<FREET_AUDIT_DATE name='审批时间' /><FREET_AUDIT_USER desc='' name='审批人'/></TFREE_TASK>"
    End Function

    ' ---------------------------------------------------------------- the sheet and the database

    Private Shared Function ViewOf(ByVal frm As frmBillExcell) As WorkbookView
        ' Searches the control tree breadth-first for the first WorkbookView, returning Nothing if
        ' there is none.
        Dim pending As New Queue(Of Control)({frm})
        While pending.Count > 0
            Dim c As Control = pending.Dequeue()
            If TypeOf c Is WorkbookView Then Return DirectCast(c, WorkbookView)
            For Each child As Control In c.Controls
                pending.Enqueue(child)
            Next
        End While
        Return Nothing
    End Function

    Private Shared Function Cell(ByVal frm As frmBillExcell, ByVal address As String) As String
        Dim v As Object = ViewOf(frm).ActiveWorksheet.Cells(address).Value
        ' An empty cell reads as "".
        Return If(v Is Nothing, "", v.ToString())
    End Function

    Private Shared Sub SetCell(ByVal frm As frmBillExcell, ByVal address As String, ByVal text As String)
        Dim wv As WorkbookView = ViewOf(frm)
        ' The workbook is locked while the test thread touches it. Writing Formula enters the text
        ' as a user would type it.
        wv.GetLock()
        Try
            wv.ActiveWorksheet.Cells(address).Formula = text
        Finally
            wv.ReleaseLock()
        End Try
    End Sub

    Private Shared Sub SelectCell(ByVal frm As frmBillExcell, ByVal address As String)
        Dim wv As WorkbookView = ViewOf(frm)
        wv.GetLock()
        Try
            wv.ActiveWorksheet.Cells(address).Select()
        Finally
            wv.ReleaseLock()
        End Try
        ' Waits for the form's selection box, which shows that the form has seen the new
        ' selection.
        Pump(Function() frm.TextBoxSel.Text = address)
    End Sub

    Private Shared Function BillOf(ByVal billNo As String) As DataRow
        Return Rows("select * from TBILL where BILL_NO='" & billNo & "'").Single()
    End Function

    Private Shared Function Rows(ByVal sql As String) As List(Of DataRow)
        ' Reads only the first table of the result.
        Return AppDB.getDataSet(sysParams, sql).Tables(0).Rows.Cast(Of DataRow)().ToList()
    End Function

    ''' <summary>
    ''' Answers the modal windows the jobs open, as a user would, and keeps what they said: the
    ''' submit confirmation (OK), message boxes (Yes/OK), the date picker, the file dialogs (the
    ''' given file name) and the print preview (closed).
    ''' </summary>
    Private Class Answerer
        Implements IDisposable

        ''' <summary>
        ''' Texts the windows showed, in the order they were answered.
        ''' </summary>
        Public ReadOnly Said As New List(Of String)
        ''' <summary>
        ''' Set before opening the date picker; each frmDateSelect gets this date.
        ''' </summary>
        Public PickDate As Date
        Public FileName As String
        ''' <summary>
        ''' First time each file dialog was seen, so it can be answered only after it has settled.
        ''' </summary>
        Private ReadOnly mSeen As New Dictionary(Of Form, Date)
        Private WithEvents mTimer As New Timer() With {.Interval = 50, .Enabled = True}

        Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
            Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            ' Iterates over a copy, because answering a window closes it and changes OpenForms.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                If TypeOf f Is frmSubmitMsg Then
                    Dim msg As frmSubmitMsg = DirectCast(f, frmSubmitMsg)
                    ' The submit window is answered only once its OK button shows.
                    If msg.OK_Button.Visible Then
                        Said.Add(msg.RichTextBoxContent.Text)
                        msg.OK_Button.PerformClick()
                    End If
                ElseIf TypeOf f Is frmDateSelect Then
                    Dim cal As MonthCalendar = DirectCast(f, frmDateSelect).MonthCalendar1
                    cal.SetDate(PickDate)
                    ' OnDateSelected is protected; invoking it raises DateSelected as if the date
                    ' had been clicked.
                    GetType(MonthCalendar).GetMethod("OnDateSelected", Hidden).Invoke(cal, {New DateRangeEventArgs(PickDate, PickDate)})
                ElseIf TypeOf f Is PrintPreviewDialog Then
                    Said.Add("preview")
                    f.Close()
                ElseIf f.GetType().Name = "MessageBoxForm" Then
                    ' The box's text is read from the non-public property UIAMessage.
                    Said.Add(CStr(f.GetType().GetProperty("UIAMessage", Hidden).GetValue(f, Nothing)))
                    f.DialogResult = DialogResult.Yes
                ElseIf f.GetType().Name = "DialogForm" Then
                    ' Mono's file dialog: the name typed and confirmed once the dialog has settled
                    ' (closing it while it still draws the folder's thumbnails deadlocks).
                    If Not mSeen.ContainsKey(f) Then mSeen(f) = Now
                    ' The dialog form's owner field is the FileDialog, and only file dialogs are
                    ' answered.
                    Dim dialog As Object = f.GetType().GetField("owner", Hidden).GetValue(f)
                    If TypeOf dialog Is FileDialog AndAlso Now > mSeen(f).AddSeconds(1.5) Then
                        ' Types FileName and clicks the open/save button, 1.5 s after the dialog
                        ' was first seen.
                        DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = FileName
                        DirectCast(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                    End If
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            mTimer.Dispose()
        End Sub
    End Class

End Class
