' Saves Excel bill templates and submits filled-in bills from a SpreadsheetGear workbook view. The
' template save button has two states, keyed on its caption. The first click registers a new form
' through frmFormExcel, saves the sheet as an Excel 97-2003 file and stores its location in
' TFORM_VERSION.FORMV_XSL, then switches the caption so later clicks update FORMV_XML and
' FORMV_XSL of that version. Loading works the other way: getTemplateExcelDs queries the active
' version in the background, and getTemplateContent splits FORMV_XSL into a file name and
' per-sheet settings before fetching and opening the file. When G_DB_TYPE is 2, files live under
' G_StartPath and are uploaded through the web service under a relative name; otherwise they sit
' under the folder in sysParams(3) and are referenced by full path.
Option Explicit On

Imports WeifenLuo.WinFormsUI
Imports System.Web
Imports DBBase
Imports System.IO
Imports System.Drawing.Printing
Imports RichTextBoxLinks
Imports System.Threading.ThreadPool


Partial Public Class frmBillExcell
    Inherits DockContent

    ''' <summary>
    ''' Key of the form, set by the frmFormExcel dialog on first save or by getTemplateContent on
    ''' load; ToolStripButton3 passes it to the role picker.
    ''' </summary>
    Public mFormID As String
    ''' <summary>
    ''' FORMV_ID of the TFORM_VERSION row that every template update and BillAdd call targets.
    ''' </summary>
    Public mFormVersionID As String

    ''' <summary>
    ''' Template XML after getXmlDataNew has processed it; submission hands this string to the
    ''' background job as its mSql.
    ''' </summary>
    Public m_Xml_Content As String
    ''' <summary>
    ''' Stored as "&lt;excel file&gt;●&lt;sheet config&gt;◆&lt;sheet config&gt;◆…", the layout that
    ''' getTemplateContent splits apart and the save button rebuilds.
    ''' </summary>
    Public m_Xsl_Content As String

    ''' <summary>
    ''' Taken from field 5 of the first sheet's settings, after the full-width colon.
    ''' </summary>
    Public m_Table As String
    ''' <summary>
    ''' Cleared before a fresh submission and again when the submit dialog is cancelled, so a retry
    ''' does not reuse an old ID.
    ''' </summary>
    Public mBillID As String
    ''' <summary>
    ''' Shown in the submit dialog's title and in its success line.
    ''' </summary>
    Public mBillNo As String

    ''' <summary>
    ''' Optional; when set, its refresh runs after a new template is saved.
    ''' </summary>
    Public mfrmMainData As frmMainData

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents LinkLabel13 As System.Windows.Forms.LinkLabel

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Dim i As Integer

        ' IndexOf matches any text containing "A1", so "A10" also skips selectA1.
        If TextBoxSel.Text.IndexOf("A1") = -1 Then
            selectA1()
        End If
        ToolStripButton2.Enabled = False
        ' saveSheetConfig runs before mSheetConfig is read below, so the stored settings match the
        ' workbook as it is now.
        saveSheetConfig()

        '修改状态：'
        If ToolStripButton2.Text = "保存修改" Then
            Dim sheet_config As String = ""
            ' Joins only non-blank entries, each followed by ◆, so {"a", Nothing, " ", "b"} gives
            ' "a◆b◆".
            For Each mTemp As String In mSheetConfig
                If Not mTemp Is Nothing Then
                    If mTemp.Trim <> "" Then
                        sheet_config = sheet_config & mTemp & "◆"
                    End If
                End If
            Next
            ' The file part is the old file name for now; it is swapped for the new file's name
            ' further down.
            m_Xsl_Content = mExcelFile & "●" & sheet_config

            Dim xlPath As String = "", xlName As String = ""
            ' Each GetNewGUID call is separate, so xlName and xlPath get their own GUIDs.
            If G_DB_TYPE = 2 Then
                If Not Directory.Exists(G_StartPath & "Bill_EXCEL\") Then
                    Directory.CreateDirectory(G_StartPath & "Bill_EXCEL\")
                End If
                ' The workbook is written as Excel8, so a name with ".xlsx" anywhere in it (any case)
                ' gets ".xls", and any other keeps its last 4 characters, as in ".xls".
                If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                    xlName = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & ".xls"
                    xlPath = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & ".xls"
                Else
                    xlName = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                    xlPath = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                End If
            Else
                If Not Directory.Exists(sysParams(3) & "Excels\") Then
                    Directory.CreateDirectory(sysParams(3) & "Excels\")
                End If
                If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                    xlPath = sysParams(3) & "Excels\" & GetNewGUID() & ".xls"
                Else
                    xlPath = sysParams(3) & "Excels\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                End If
            End If
            ' GetLock and ReleaseLock bracket the workbook access, and Finally releases the lock
            ' even if SaveAs throws.
            WorkbookView.GetLock()
            Try
                WorkbookView.ActiveWorksheet.SaveAs(xlPath, SpreadsheetGear.FileFormat.Excel8)
            Finally
                WorkbookView.ReleaseLock()
            End Try

            Dim strXmlData, aValues(), strTemp As String
            strXmlData = getXmlData()
            ' Each aValues entry is "COLUMN〓value", written to the TFORM_VERSION row whose
            ' FORMV_ID is mFormVersionID.
            If G_DB_TYPE = 2 Then
                uploadFileFromWS(sysParams, "root", xlName, xlPath, G_WS, "")
                ReDim aValues(1)
                aValues(0) = "FORMV_XML〓" & strXmlData
                ' With no previous file name, m_Xsl_Content starts with "●", so prefixing the new
                ' name gives "name●config". Otherwise Replace swaps every occurrence of the old
                ' name.
                If mExcelFile = "" Then
                    aValues(1) = "FORMV_XSL〓" & xlName & m_Xsl_Content
                Else
                    aValues(1) = "FORMV_XSL〓" & m_Xsl_Content.Replace(mExcelFile, xlName)
                End If
                AppDB.UpdateData(sysParams, "TFORM_VERSION", "FORMV_ID", mFormVersionID, False, aValues)
            Else
                ReDim aValues(1)
                aValues(0) = "FORMV_XML〓" & strXmlData
                If mExcelFile = "" Then
                    aValues(1) = "FORMV_XSL〓" & xlPath & m_Xsl_Content
                Else
                    aValues(1) = "FORMV_XSL〓" & m_Xsl_Content.Replace(mExcelFile, xlPath)
                End If
                AppDB.UpdateData(sysParams, "TFORM_VERSION", "FORMV_ID", mFormVersionID, False, aValues)
            End If
            MsgBox("修改完成！", MsgBoxStyle.Information, "系统提示")
            LinkLabel14.Enabled = False
        Else
            '新增状态：'

            Dim mForm As frmFormExcel = New frmFormExcel
            ' The button's Tag carries the form ID into the dialog, and it receives the ID the
            ' dialog returns.
            mForm.mFormID = ToolStripButton2.Tag.ToString.Trim
            mForm.mfrmBillExcell = Me
            mForm.TextBoxFormName.Text = TextBoxTable.Text.Trim
            mForm.ShowDialog()

            ' booOK is false when the dialog is dismissed; the else branch then re-enables the
            ' button so the save can be retried.
            If mForm.booOK Then
                mFormID = mForm.mFormID
                mFormVersionID = mForm.mFormVersionID
                ToolStripButton3.Enabled = True
                ToolStripButton2.Tag = mForm.mFormID
                ' The caption changes to "保存修改" only after the file and the database row are
                ' written, so a failure in between does not leave the button in update mode.
                ToolStripButton2.Text = "保存成功"
                ToolStripButton2.Enabled = False
                Dim xlPath As String = "", xlName As String = ""
                If G_DB_TYPE = 2 Then
                    If Not Directory.Exists(G_StartPath & "Bill_EXCEL\") Then
                        Directory.CreateDirectory(G_StartPath & "Bill_EXCEL\")
                    End If
                    If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                        xlName = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & ".xls"
                        xlPath = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & ".xls"
                    Else
                        xlName = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                        xlPath = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                    End If
                Else

                    If Not Directory.Exists(sysParams(3) & "Excels\") Then
                        Directory.CreateDirectory(sysParams(3) & "Excels\")
                    End If
                    If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                        xlPath = sysParams(3) & "Excels\" & GetNewGUID() & ".xls"
                    Else
                        xlPath = sysParams(3) & "Excels\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                    End If
                End If
                WorkbookView.GetLock()
                Try

                    ' Clears every cell addressed in column 3 of DVAudit so those cells are saved
                    ' blank in the template. A bad address or empty value is skipped silently,
                    ' and the loop goes on with the next row.
                    For i = 0 To DVAudit.RowCount - 1
                        Try
                            WorkbookView.ActiveWorksheet.Cells(DVAudit.Rows(i).Cells(3).Value.ToString).Value = ""
                        Catch ex As Exception

                        End Try
                    Next i
                    WorkbookView.ActiveWorksheet.SaveAs(xlPath, SpreadsheetGear.FileFormat.Excel8)

                Finally
                    WorkbookView.ReleaseLock()
                End Try

                If G_DB_TYPE = 2 Then
                    uploadFileFromWS(sysParams, "root", xlName, xlPath, G_WS, "")
                    ' Single quotes are doubled in both the XSL value and the ID before they are
                    ' put into the SQL text.
                    Dim strSql As String = "update TFORM_VERSION set FORMV_XSL='" & If(mExcelFile = "", xlName & m_Xsl_Content, m_Xsl_Content.Replace(mExcelFile, xlName)).Replace("'", "''") & "' where FORMV_ID='" & Replace(mFormVersionID, "'", "''") & "'"
                    AppDB.getDataSet(sysParams, strSql)
                Else
                    Dim strSql As String = "update TFORM_VERSION set FORMV_XSL='" & If(mExcelFile = "", xlPath & m_Xsl_Content, m_Xsl_Content.Replace(mExcelFile, xlPath)).Replace("'", "''") & "' where FORMV_ID='" & Replace(mFormVersionID, "'", "''") & "'"
                    AppDB.getDataSet(sysParams, strSql)
                End If

                '清空客户表：
                Dim strViewSql As String = "delete * from [客户化_" & TextBoxTable.Text.Replace("]", "") & "]"
                ' Empties the per-table data table. Any "]" is removed from the name first, so
                ' "Orders" targets [客户化_Orders].
                AppDB.getDataSet(sysParams, strViewSql)
                ToolStripButton2.Text = "保存修改"

                LinkLabel14.Text = "    保存完成"

                ' Refreshes the main data list when this form was opened from one.
                If Not mfrmMainData Is Nothing Then
                    mfrmMainData.TBRefresh_Click(Nothing, Nothing)
                End If
                G_Main.TimerApplyCount.Enabled = True
                LinkLabel13.Enabled = True
                LinkLabel14.Enabled = False
            Else
                ' The dialog was cancelled: the state stays unchanged and the button becomes
                ' usable again.
                ToolStripButton2.Enabled = True
            End If

        End If

    End Sub
    ''' <summary>
    ''' Removes the sheet named "system_ass_data" under the view lock. With no Catch, any error goes
    ''' to the caller once Finally has released the lock.
    ''' </summary>
    Private Sub delAssData()

        WorkbookView.GetLock()
        Try

            Dim MyWorkbook As SpreadsheetGear.IWorkbook = WorkbookView.ActiveWorkbook
            Dim resultlistsSheets As SpreadsheetGear.IWorksheets = MyWorkbook.Worksheets
            resultlistsSheets("system_ass_data").Delete()
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the roles that may use this template, starting from mFormID. Confirming
    ''' closes this form, and errors are reported through ShowStandardError.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Try
            Dim mFrm As frmTreeviewCheck = New frmTreeviewCheck("FORM_ROLES", "")
            mFrm.mValue = mFormID
            mFrm.Text = "请选择需要使用本张模板的用户角色，如果不需要给其他用户使用可以不选："
            mFrm.ToolStripDropDownButton1.Text = "模板角色"
            mFrm.ShowDialog()

            If mFrm.booOK Then
                Me.Close()
            End If
        Catch ex As Exception
            ShowStandardError(ex, "RolesToolStripMenuItem_Click")
        End Try
    End Sub

    ''' <summary>
    ''' Picks approval posts with frmReAudit in type "2". The selected node IDs go into
    ''' TextBoxHS.Tag, their names into TextBoxHS.Text, and the edit permission into
    ''' TextBoxResult.Tag. Any error, such as a ChooseType without a "|" part, is swallowed by the
    ''' empty Catch.
    ''' </summary>
    Private Sub LinkLabel4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.Click
        Try
            Dim mFrm As frmReAudit = New frmReAudit
            mFrm.CheckBoxLoanPay.Visible = False
            mFrm.Text = "选择审批岗位"
            mFrm.ComboBoxKindName.Enabled = False
            mFrm.ComboBoxKindValue.Enabled = False
            mFrm.mType = "2"
            mFrm.ShowDialog()
            If mFrm.mBooOK Then
                If mFrm.ChooseNode.Trim <> "" Then

                    Dim strTempValue As String = ""
                    Dim strTempText As String = ""
                    ' Each non-blank ID is wrapped in ▓ on both sides, so "A▓B" becomes "▓A▓▓B▓";
                    ' names become "甲,乙," with a trailing comma.
                    For Each str As String In mFrm.ChooseNode.Split(New Char() {"▓"c})
                        If str.Trim <> "" Then
                            strTempValue = strTempValue & "▓" & str & "▓"
                        End If
                    Next
                    For Each str As String In mFrm.ChooseNodeName.Split(New Char() {"▓"c})
                        If str.Trim <> "" Then
                            strTempText = strTempText & str & ","
                        End If
                    Next

                    TextBoxHS.Tag = strTempValue
                    TextBoxHS.Text = strTempText
                    Dim strInfo As String = ""
                    ' ChooseType holds two "|"-separated flags. "1|0" gives Tag "Y" and "(可修改单据)",
                    ' and "1|1" adds ",可增删附件".
                    If mFrm.ChooseType.Split(New Char() {"|"c})(0) = "1" Then
                        strInfo = "可修改单据"
                        TextBoxResult.Tag = "Y"
                    Else
                        TextBoxResult.Tag = "N"
                    End If

                    If mFrm.ChooseType.Split(New Char() {"|"c})(1) = "1" Then
                        If strInfo <> "" Then
                            strInfo = strInfo & ",可增删附件"
                        Else
                            strInfo = strInfo & "可增删附件"
                        End If

                    End If
                    If strInfo <> "" Then
                        strInfo = "(" & strInfo & ")"
                    End If
                End If

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds the query for the form's active version, with quotes in mFormID doubled, and runs it
    ''' through a DatabaseBackDo of type "getTemplateExcelDs" tied to this form. The selected
    ''' columns are the ones getTemplateContent reads.
    ''' </summary>
    Public Sub getTemplateExcelDs()

        '生成timesheet界面：
        '读取已配置的报表
        Dim strSql As String = "SELECT FORMV_ID, FORMV_FORM_ID, FORMV_CODE,  FORMV_XML, FORMV_XSL,FORM_TYPE, FORMV_PRINT,FORMV_DATA_TYPE,FORMV_ACTIVE FROM TFORM_VERSION LEFT OUTER JOIN TFORM ON TFORM_VERSION.FORMV_FORM_ID = TFORM.FORM_ID  where FORMV_FORM_ID='" & Replace(mFormID, "'", "''") & "' and FORMV_ACTIVE='Y'"
        Dim mDatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
        mDatabaseBackDo.mType = "getTemplateExcelDs"
        mDatabaseBackDo.mForm = Me
        mDatabaseBackDo.mSql = strSql
        mDatabaseBackDo.startRunBGSearch()
    End Sub
    ''' <summary>
    ''' Uses only the first row; with no rows, nothing changes. It returns True in every case, and a
    ''' parse or file error only shows a message.
    ''' </summary>
    Public Function getTemplateContent(ByVal ds As DataSet) As Boolean

        Try

            If ds.Tables(0).Rows.Count > 0 Then
                mFormID = ds.Tables(0).Rows(0)("FORMV_FORM_ID").ToString
                mFormVersionID = ds.Tables(0).Rows(0)("FORMV_ID").ToString

                ' Putting a line break between adjacent tags turns "<a><b/>" into "<a>" and "<b/>"
                ' on separate lines before getXmlDataNew gets it.
                m_Xml_Content = getXmlDataNew(ds.Tables(0).Rows(0)("FORMV_XML").ToString.Replace("><", ">" & vbNewLine & "<").Trim, "new")
                m_Xsl_Content = ds.Tables(0).Rows(0)("FORMV_XSL").ToString
                ' Without a "●", f(1) is out of range and the Catch below shows the error message.
                Dim f() As String = m_Xsl_Content.Split(New Char() {"●"c})
                Dim filename As String

                filename = f(0)

                mSheetConfig = f(1).Split(New Char() {"◆"c})

                Dim s1() As String
                s1 = mSheetConfig(0).Split(New Char() {"▓"c})
                ' Fields are "▓"-separated and each is "label：value"; a field "x：T1" gives "T1".
                m_Table = s1(5).Split(New Char() {"："c})(1)
                ' The index comes from the sheet active in WorkbookView at this moment, not from
                ' the template file that is opened below.
                mSelectValue = mSheetConfig(WorkbookView.ActiveSheet.Index).Split(New Char() {"▓"c})(9).Split(New Char() {"："c})(1)
                mIniDataValue = mSheetConfig(WorkbookView.ActiveSheet.Index).Split(New Char() {"▓"c})(11).Split(New Char() {"："c})(1)

                mExcelFile = filename

                ' The stored name is relative here, such as "Bill_EXCEL\yyyyMMdd\g.xls". Its
                ' folder is created under G_StartPath, and a DatabaseBackDo of type "downloadfile"
                ' gets the local target path and the relative name.
                If G_DB_TYPE = 2 Then
                    If Not Directory.Exists(G_StartPath & Strings.Left(filename, filename.LastIndexOf("\"))) Then
                        Directory.CreateDirectory(G_StartPath & Strings.Left(filename, filename.LastIndexOf("\")))
                    End If

                    Dim bg As DatabaseBackDo = New DatabaseBackDo
                    bg.mType = "downloadfile"
                    bg.mForm = Me
                    bg.mSql = G_StartPath & filename
                    bg.mTable = filename
                    bg.startRunBGSearch()
                Else
                    ' Re-bases the stored path from its "excels\" part, matched in any case, onto
                    ' sysParams(3). With "E:\share\" there, "D:\old\Excels\g.xls" becomes
                    ' "E:\share\Excels\g.xls".
                    filename = sysParams(3) & Strings.Right(filename, filename.Length - filename.ToLower.IndexOf("excels\"))
                    filename = getFileToLocal(filename)
                    openExcelBill(filename)
                End If

            End If
        Catch ex As Exception
            MsgBox("获得模板内容出错！", MsgBoxStyle.Information, "系统提示")
        End Try

        Return True
    End Function
    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove

    End Sub

    ''' <summary>
    ''' Under the "修改保存" caption, this button replaces a submitted bill after the user confirms:
    ''' modifyBill runs, the button is hidden, and nothing is submitted here. Under any other
    ''' caption it starts a new submission.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonModify.Click
        selectA1()
        If ToolStripButtonModify.Text <> "修改保存" Then
            mBillID = ""

        Else
            If MsgBox("您确定要删除原以提交的数据重新修改提交吗？", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.Yes Then
                ToolStripButtonModify.Text = "正在修改..."
                ToolStripButtonModify.Enabled = False
                ToolStrip1.Enabled = False
                ' DoEvents lets the disabled toolbar and the new caption repaint before the
                ' blocking work starts.
                System.Windows.Forms.Application.DoEvents()
                modifyBill()
                ToolStripButtonModify.Visible = False
                ToolStrip1.Enabled = True
                System.Windows.Forms.Application.DoEvents()
            End If
            Exit Sub

        End If
        ' booCheekSubmit returns an empty string when the bill may be submitted, and otherwise the
        ' message to show.
        Dim strCheek As String = booCheekSubmit()
        If strCheek <> "" Then
            MsgBox(strCheek, MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        ToolStripButtonModify.Text = "正在处理..."
        ' The toolbar stays disabled after this method returns; getSubmitBillContent re-enables it
        ' on cancel or on failure.
        ToolStrip1.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        Dim mDatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
        mDatabaseBackDo.mForm = Me
        mDatabaseBackDo.mSql = m_Xml_Content
        mDatabaseBackDo.mTable = ""
        mDatabaseBackDo.mType = "submitBillExcel"

        mDatabaseBackDo.startRunBGSearch()
    End Sub

    ''' <summary>
    ''' Adds the bill through BillAdd using the current form version, bill ID and bill number; sXml
    ''' is passed by reference. Returns Nothing when BillAdd throws.
    ''' </summary>
    Public Function getSubmitBill(ByVal sResult As String, ByRef sXml As String) As DataSet

        Dim ds As DataSet = Nothing
        Try

            ds = BillAdd(sysParams, "", sResult, "", mFormVersionID, "", mBillID, sXml, mBillNo, "", "", "")

        Catch ex As Exception

        End Try

        Return ds

    End Function

    ''' <summary>
    ''' Completes a submission from the dataset returned for the bill: without TBill rows it reports
    ''' failure and restores the toolbar. Otherwise it lets the user confirm, stores attachments,
    ''' archives the sheet and records the bill data. All errors are swallowed by the empty Catch.
    ''' </summary>
    Public Sub getSubmitBillContent(ByVal ds As DataSet, ByVal sXml As String)
        Dim strListID As String = ""
        Try
            Dim strResult As String = ""
            If ds IsNot Nothing AndAlso ds.Tables("TBill").Rows.Count > 0 Then
                Dim mfrmSubmitMsg As frmSubmitMsg = New frmSubmitMsg(strResult, sXml, ds)
                mfrmSubmitMsg.Text &= "单号：" & mBillNo
                mfrmSubmitMsg.ShowDialog()
                ' Cancelling puts the button and toolbar back to the plain submit state and clears
                ' mBillID, so the next attempt starts fresh.
                If mfrmSubmitMsg.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    mBillID = ""
                    ToolStripButtonModify.Text = " 提 单 "
                    ToolStrip1.Enabled = True
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If
                '向附件目录下储存附件
                strResult += submitExcelData(mBillID, mBillNo)
                ' The archive copy goes to a per-day folder with a GUID name and the extension of the
                ' format written (Excel8), as for the template save.
                Dim xlName As String = ""
                If G_DB_TYPE = 2 Then
                    If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                        xlName = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & ".xls"

                    Else
                        xlName = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                    End If
                Else

                    If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                        xlName = "Excels\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & ".xls"
                    Else
                        xlName = "Excels\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & Strings.Right(mExcelFile, 4)
                    End If
                End If

                Dim strPath As String
                WorkbookView.GetLock()
                Try
                    If G_DB_TYPE = 2 Then

                        ' Cuts the full name at its last "\" to get the folder, so "C:\app\" plus
                        ' "Bill_EXCEL\yyyyMMdd\g.xls" gives "C:\app\Bill_EXCEL\yyyyMMdd".
                        strPath = Strings.Left(G_StartPath & xlName, (G_StartPath & xlName).LastIndexOf("\"))

                        If Not Directory.Exists(strPath) Then
                            Directory.CreateDirectory(strPath)
                        End If
                        WorkbookView.ActiveWorksheet.SaveAs(G_StartPath & xlName, SpreadsheetGear.FileFormat.Excel8)
                    Else
                        strPath = Strings.Left(sysParams(3) & xlName, (sysParams(3) & xlName).LastIndexOf("\"))

                        If Not Directory.Exists(strPath) Then
                            Directory.CreateDirectory(strPath)
                        End If
                        WorkbookView.ActiveWorksheet.SaveAs(sysParams(3) & xlName, SpreadsheetGear.FileFormat.Excel8)
                    End If

                Finally
                    WorkbookView.ReleaseLock()
                End Try

                ' As with the template, the database gets the relative name when files are
                ' uploaded, and the full local path otherwise.
                If G_DB_TYPE = 2 Then
                    uploadFileFromWS(sysParams, "root", xlName, G_StartPath & xlName, G_WS, "")
                    insertBillData(mBillID, sXml, "", xlName)
                Else
                    insertBillData(mBillID, sXml, "", sysParams(3) & xlName)
                End If
                mfrmSubmitMsg.Cancel_Button.Enabled = False
                mfrmSubmitMsg.RichTextBoxContent.Text &= vbCrLf & "提单成功！单号：" & mBillNo
                System.Windows.Forms.Application.DoEvents()
                mfrmSubmitMsg.Close()

                ' The caption tells a new bill from an edit. A new bill starts follow-up tasks and
                ' closes the form, while an edit only confirms and hides the button.
                If ToolStripButtonModify.Text <> "修改保存" Then
                    '----------------------处理临时任务，例如提单后发送邮件等---------------------'
                    G_Main.Timer3.Enabled = True
                    ' A case-insensitive check for a TFREE_TASK element picks makeFreeTask; any
                    ' other XML goes to makeSpaceTask.
                    If sXml.ToUpper.IndexOf("<TFREE_TASK") > -1 Then
                        makeFreeTask(sXml, mBillID)
                    Else
                        makeSpaceTask(sXml, mBillID)
                    End If


                    G_Main.TimerApplyCount.Enabled = True
                    Me.Close()
                Else
                    MsgBox("修改完成！", MsgBoxStyle.Information, "系统提示")
                    ToolStripButtonModify.Visible = False
                End If

            Else
                ' strResult is only filled on the success path, so this message shows just the
                ' failure text.
                MsgBox("单据提交失败！" & strResult)
                ToolStripButtonModify.Text = " 提 单 "
                ToolStrip1.Enabled = True
            End If

        Catch ex As Exception

        End Try

    End Sub
End Class
