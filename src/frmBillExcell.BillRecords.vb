Imports SpreadsheetGear
Imports SpreadsheetGear.Windows.Forms
Imports System.Data.OleDb
Imports System.Xml
Imports DBBase
Imports iExcel.modBas
Imports iExcel.modFunction
Imports iExcel.busFunction

Imports System.IO

Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>
    ''' Only the makeFreeTask overload that takes a task ID reads this. A value of 0 takes the
    ''' rejecting branches and 1 the advancing ones. Any other value advances statuses as 1 does but
    ''' never starts a task, so the bill ends with flag 'NO' and status '已驳回'.
    ''' </summary>
    Private m_type As Integer       '0为已驳回，1为待提交，2为驳回（历史记录）

    '创建审批任务
    Public Function makeFreeTask(ByVal sXml As String, ByVal sBill_ID As String) As String
        Dim sMsg As String = ""
        Try
            Dim doc As New XmlDocument
            doc.LoadXml(sXml)
            Dim xmlData As XmlNode
            xmlData = doc.SelectSingleNode("//XmlData/SaveTable")

            For Each tbxOne As XmlNode In xmlData.ChildNodes
                ' Node names are compared upper-cased, so any casing of TFREE_TASK matches, and
                ' other children of SaveTable are skipped.
                If tbxOne.LocalName.ToUpper = "TFREE_TASK" Then
                    '遍历FREE_TASK 子节点
                    '先只能找到第一个进行中的任务，然后置状态为完成
                    Dim sStatus As String = ""
                    ' Every task node visited before the first one with an empty status also has
                    ' its status overwritten with "進行中...". sStatus keeps the old text, so a task is
                    ' created only from a node whose status was empty or which had no status
                    ' child.
                    For Each chOne As XmlNode In tbxOne.ChildNodes
                        If chOne.LocalName.ToUpper = "FREET_STATUS" Then
                            sStatus = chOne.InnerText
                            chOne.InnerText = "进行中..."
                            Exit For
                        End If
                    Next
                    If sStatus = "" Then
                        Dim sHID, sHName, sType, sTaskType, sCon As String
                        sHID = "" : sHName = "" : sType = "" : sTaskType = "" : sCon = ""
                        For Each chOne As XmlNode In tbxOne.ChildNodes
                            Select Case chOne.LocalName.ToUpper
                                Case "FREET_HEADSHIP"
                                    sHID = chOne.InnerText
                                    sHName = chOne.Attributes("desc").Value
                                Case "FREET_STATUS"
                                Case "FREET_TYPE"
                                    sType = chOne.InnerText
                                Case "FREET_TASK_TYPE"
                                    ' The label maps to a code that is stored on the task and in
                                    ' TBILL.BILL_FLAG. For example, '财务审核' gives 'ADT', and any
                                    ' unlisted label, including an empty one, gives 'NULL'. A node
                                    ' with no FREET_TASK_TYPE child leaves sTaskType empty
                                    ' instead.
                                    Select Case chOne.InnerText
                                        Case "业务审批"
                                            sTaskType = "APP"
                                        Case "出纳付款"
                                            sTaskType = "CASH"
                                        Case "财务审核"
                                            sTaskType = "ADT"
                                        Case "会计记账"
                                            sTaskType = "JZ"
                                        Case Else
                                            sTaskType = "NULL"
                                    End Select
                                Case "FREET_CONDITION"
                                    sCon = chOne.InnerText
                            End Select
                        Next

                        ' The values taken from the node are passed together with fixed positional
                        ' arguments. This overload passes 'FREE' where the task-ID overload passes
                        ' an empty string.
                        Add_TASK(sysParams, "0000", "B", "", "", sBill_ID, "FREE", sTaskType, "N", "0", "", _
                                "", "", sHID, "", Now.ToString, "0", sCon, "", sysParams(0), sysParams(5), sType, "0", G_USER_NAME, sHName)
                        ' Single quotes in the headship name and the bill ID are doubled, so a
                        ' name such as A'B ends up in the SQL literal as A''B. sTaskType is not
                        ' escaped, because it is always one of the fixed codes or empty.
                        Dim sUpdateSql As String = "update TBILL set BILL_CURRENT_HEADSHIP='" & Replace(sHName, "'", "''") & "',BILL_FLAG='" & sTaskType & "' where BILL_ID='" & Replace(sBill_ID, "'", "''") & "'"
                        ' getDataSet runs the update here, and its result is not read.
                        getDataSet(sysParams, sUpdateSql)

                        Dim ds1 As DataSet
                        Dim sSql As String
                        '更新单据表
                        sSql = "select BILLD_ID from TBILL_DATA where BILLD_BILL_ID='" & Replace(sBill_ID, "'", "''") & "' order by  BILLD_ORDER"
                        ds1 = getDataSet(sysParams, sSql, G_WS)
                        If ds1.Tables(0).Rows.Count > 0 Then
                            Dim vData1(0) As String
                            ' UpdateData receives 'column〓value' strings, and here a single pair
                            ' replaces BILLD_XML.
                            vData1(0) = "BILLD_XML〓" & doc.InnerXml
                            UpdateData(sysParams, "TBILL_DATA", "BILLD_ID", ds1.Tables(0).Rows(0)("BILLD_ID").ToString, False, vData1)
                        End If

                        ' Leaving at the first task created means later TFREE_TASK nodes are
                        ' neither read nor changed.
                        Exit For
                    End If
                End If
            Next

            ' Reached only on success. An empty return means the XML failed to load, SaveTable was
            ' missing, a headship lacked its "desc" attribute, or a call threw; the error is shown.
            sMsg = doc.InnerXml
        Catch ex As Exception
            ShowStandardError(ex, "makeFreeTask")
        End Try
        Return sMsg
    End Function

    ''' <summary>
    ''' Creates one "无需审批" task and closes the bill at once, with no headship. Always returns "";
    ''' an error is shown.
    ''' </summary>
    Public Function makeSpaceTask(ByVal sXml As String, ByVal sBill_ID As String) As String
        Dim sMsg As String = ""
        Try
            ' sXml is not read. The task gets the type '无需审批' and no headship, condition or task
            ' type.
            Add_TASK(sysParams, "0000", "B", "", "", sBill_ID, "FREE", "", "N", "0", "", _
        "", "", "", "", Now.ToString, "0", "", "", sysParams(0), sysParams(5), "无需审批", "0", "", "")

            ' An empty headship with BILL_FLAG 'CLOSE' is the same closed state that the task-ID
            ' overload writes when no further task remains.
            Dim sUpdateSql As String = "update TBILL set BILL_CURRENT_HEADSHIP='',BILL_FLAG='CLOSE' where BILL_ID='" & Replace(sBill_ID, "'", "''") & "'"
            getDataSet(sysParams, sUpdateSql)
        Catch ex As Exception
            ShowStandardError(ex, "makeSpaceTask")
        End Try
        Return sMsg
    End Function

    '任务中的编辑单据
    Public Function makeFreeTask(ByVal sXml As String, ByVal sBill_ID As String, ByVal sTaskID As String) As String
        Dim sMsg As String = ""
        Try
            Dim doc As New XmlDocument
            doc.LoadXml(sXml)

            Dim sFlag As Boolean = False
            Dim xmlData As XmlNode
            xmlData = doc.SelectSingleNode("//XmlData/SaveTable")

            For Each tbxOne As XmlNode In xmlData.ChildNodes
                If tbxOne.LocalName.ToUpper = "TFREE_TASK" Then
                    '遍历FREE_TASK 子节点
                    '先只能找到第一个进行中的任务，然后置状态为完成
                    Dim sStatus As String = ""
                    ' For example, take m_type 1 and statuses '已处理', '进行中...', '' in that order.
                    ' The first node is left alone, the second becomes '已处理' with its audit fields
                    ' set, and the third becomes '进行中...' and the new task starts from it. With
                    ' m_type 0, the second becomes '已驳回', the third becomes '中止', and the bill
                    ' ends flagged 'NO'.
                    For Each chOne As XmlNode In tbxOne.ChildNodes
                        If chOne.LocalName.ToUpper = "FREET_STATUS" Then
                            sStatus = chOne.InnerText
                            ' How the status changes depends on m_type. An empty status becomes
                            ' "中止" when rejecting (0) and "进行中..." otherwise. "进行中..." becomes
                            ' "已驳回" or "已处理" and gets its audit fields filled. Any other status
                            ' only sets sStatus locally, so no task starts from that node.
                            If sStatus.Trim = "" Then
                                If m_type = 0 Then
                                    chOne.InnerText = "中止"
                                Else
                                    chOne.InnerText = "进行中..."
                                End If
                            ElseIf sStatus.Trim = "进行中..." Then
                                If m_type = 0 Then
                                    chOne.InnerText = "已驳回"
                                Else
                                    chOne.InnerText = "已处理"
                                End If

                                '更新任务信息
                                For Each otherXML As XmlNode In tbxOne.ChildNodes
                                    Select Case otherXML.LocalName.ToUpper
                                        Case "FREET_FLAG"
                                            otherXML.InnerText = "1"
                                        Case "FREET_COMMENTS"
                                            ' The comment saved is whatever text
                                            ' ToolStripComboBox1 holds at that moment, and it may
                                            ' be empty.
                                            otherXML.InnerText = ToolStripComboBox1.Text
                                        Case "FREET_AUDIT_DATE"
                                            otherXML.InnerText = Format(Now, "yyyy-MM-dd HH:mm:ss")
                                        Case "FREET_AUDIT_USER"
                                            otherXML.InnerText = G_USER_NAME
                                    End Select
                                Next
                            ElseIf sStatus.Trim = "已驳回" Then
                                ' A node already at '已驳回' is left unchanged. Since sStatus is not
                                ' empty, no task starts from it.
                                Exit For
                            Else
                                sStatus = "已完成"
                            End If
                            Exit For
                        End If
                    Next

                    ' Only m_type 1 starts a task here. With m_type 0, every later node with an
                    ' empty status has just been set to '中止', and the outer loop runs to its end.
                    If sStatus = "" And m_type = 1 Then

                        Dim sHID, sHName, sType, sTaskType, sCon As String
                        sHID = "" : sHName = "" : sType = "" : sTaskType = "" : sCon = ""
                        For Each chOne As XmlNode In tbxOne.ChildNodes
                            Select Case chOne.LocalName.ToUpper
                                Case "FREET_HEADSHIP"
                                    sHID = chOne.InnerText
                                    sHName = chOne.Attributes("desc").Value
                                Case "FREET_STATUS"
                                Case "FREET_TYPE"
                                    sType = chOne.InnerText
                                Case "FREET_TASK_TYPE"
                                    Select Case chOne.InnerText
                                        Case "业务审批"
                                            sTaskType = "APP"
                                        Case "出纳付款"
                                            sTaskType = "CASH"
                                        Case "财务审核"
                                            sTaskType = "ADT"
                                        Case "会计记账"
                                            sTaskType = "JZ"
                                        Case Else
                                            sTaskType = "NULL"
                                    End Select
                                Case "FREET_CONDITION"
                                    sCon = chOne.InnerText
                            End Select
                        Next

                        ' This overload passes an empty string where the first overload passes
                        ' 'FREE'.
                        Add_TASK(sysParams, "0000", "B", "", "", sBill_ID, "", sTaskType, "N", "0", "", _
                                "", "", sHID, "", Now.ToString, "0", sCon, "", sysParams(0), sysParams(5), sType, "0", G_USER_NAME, sHName)

                        Dim sUpdateSql As String = "update TBILL set BILL_CURRENT_HEADSHIP='" & Replace(sHName, "'", "''") & "',BILL_FLAG='" & sTaskType & "' where BILL_ID='" & Replace(sBill_ID, "'", "''") & "'"
                        getDataSet(sysParams, sUpdateSql)

                        ' TASK_FLAG=1 is set on sTaskID only when a next task is created. On the
                        ' close and reject paths below, this method leaves that task row as it is.
                        sUpdateSql = "update TWFE_TASK set TASK_FLAG=1 where TASK_ID='" & Replace(sTaskID, "'", "''") & "'"
                        getDataSet(sysParams, sUpdateSql)

                        Dim ds1 As DataSet
                        Dim sSql As String
                        '更新单据表
                        ' The XML goes to the latest revision; earlier ones keep theirs.
                        sSql = "select BILLD_ID from TBILL_DATA where BILLD_BILL_ID='" & Replace(sBill_ID, "'", "''") & "' order by  BILLD_ORDER desc"
                        ds1 = getDataSet(sysParams, sSql, G_WS)
                        If ds1.Tables(0).Rows.Count > 0 Then
                            Dim vData1(0) As String
                            vData1(0) = "BILLD_XML〓" & doc.InnerXml
                            UpdateData(sysParams, "TBILL_DATA", "BILLD_ID", ds1.Tables(0).Rows(0)("BILLD_ID").ToString, False, vData1)
                        End If

                        ' sFlag records that a next task exists, which keeps the bill open below.
                        sFlag = True
                        Exit For
                    End If
                End If
            Next

            ' With m_type 1 and no empty-status node left, the flow is finished. TBILL is closed
            ' and the bill's rows in m_Table are marked '已完成'.
            If sFlag = False And m_type = 1 Then
                '新增流程
                '关闭流程
                Dim sUpdateSql As String = "update TBILL set BILL_CURRENT_HEADSHIP='',BILL_FLAG='CLOSE' where BILL_ID='" & Replace(sBill_ID, "'", "''") & "'"
                getDataSet(sysParams, sUpdateSql)

                ' m_Table is the same form table that modifyBill clears and refills by BILL_ID_系统.
                sUpdateSql = "update " & m_Table & " set 单据状态_系统='已完成' where BILL_ID_系统='" & Replace(sBill_ID, "'", "''") & "'"
                getDataSet(sysParams, sUpdateSql)
            ElseIf sFlag = False Then
                ' Every other case with no new task, including a rejection, clears the headship,
                ' sets BILL_FLAG to 'NO' and sets the rows' status to '已驳回'.
                Dim sUpdateSql As String = "update TBILL set BILL_CURRENT_HEADSHIP='',BILL_FLAG='NO' where BILL_ID='" & Replace(sBill_ID, "'", "''") & "'"
                getDataSet(sysParams, sUpdateSql)

                sUpdateSql = "update " & m_Table & " set 单据状态_系统='已驳回' where BILL_ID_系统='" & Replace(sBill_ID, "'", "''") & "'"
                getDataSet(sysParams, sUpdateSql)
            End If

            '更新表单
            Dim ds As DataSet
            Dim sSqll As String
            ' This writes to the highest BILLD_ORDER row, the one the loop above wrote to.
            sSqll = "select top 1 BILLD_ID from TBILL_DATA where BILLD_BILL_ID='" & Replace(sBill_ID, "'", "''") & "' order by  BILLD_ORDER desc"
            ds = getDataSet(sysParams, sSqll, G_WS)
            ' If the bill has no TBILL_DATA row, nothing is written and no error is raised.
            If ds.Tables(0).Rows.Count > 0 Then
                Dim vData(0) As String
                vData(0) = "BILLD_XML〓" & doc.InnerXml
                UpdateData(sysParams, "TBILL_DATA", "BILLD_ID", ds.Tables(0).Rows(0)("BILLD_ID").ToString, False, vData)
            End If

            ' Returns an empty string on success; an error goes to the caller. The updated XML is
            ' only stored.
            sMsg = ""
        Catch ex As Exception
            Throw
        End Try
        Return sMsg
    End Function
    '一般用于一个excel上有多张明细表，有一张表需要做审批任务(也可能是除因非),将该excell分割成几断
    Private Function submitExcelData(ByVal sBill_ID As String, ByVal sBill_NO As String) As String
        Dim sMsg As String = ""
        Try
            Dim sTotalDataStr As String = "" '当前所有excell数据
            Dim sData As String
            For Each sData In mSheetConfig
                If Not sData Is Nothing Then
                    If Not sData.Trim = "" Then
                        sTotalDataStr = sTotalDataStr & sData & "◆"   '通过◆分割不同表
                    End If
                End If
            Next
            Dim sMultiSheet As String = ""
            Try
                ' The eleventh '▓' field of the joined text, taken after its full-width '：',
                ' selects the mode. '1' stores only the active sheet. Any other value shows the
                ' picker, and that includes the empty default kept when either split is out of
                ' range.
                sMultiSheet = sTotalDataStr.Split("▓")(10).Split("：")(1)
            Catch ex As Exception

            End Try

            If sMultiSheet <> "1" Then
                '弹出选择界面
                Dim sSheets As String = getMulSheet()
                Dim frm As frmBillExcelSheets = New frmBillExcelSheets
                ' Empty names are skipped, so grid row j is the j-th non-empty name from
                ' getMulSheet, and j is what ExcelData2DB receives as the sheet index. Only the
                ' first row starts checked.
                For Each sData In sSheets.Split("|")
                    If Not sData.Trim = "" Then
                        If frm.DataGridView1.RowCount = 0 Then
                            frm.DataGridView1.Rows.Add(True, sData)
                        Else
                            frm.DataGridView1.Rows.Add(False, sData)
                        End If
                    End If
                Next
                frm.ShowDialog()
                ' Cancelling stores nothing and returns an empty string, which modifyBill takes as
                ' a signal to skip saving a revision.
                If frm.mBooOK Then
                    For j As Integer = 0 To frm.DataGridView1.RowCount - 1
                        ' The check-box value is compared as upper-cased text, so only a value
                        ' that renders as 'True' counts.
                        If frm.DataGridView1.Rows(j).Cells(0).Value.ToString.ToUpper = "TRUE" Then
                            '第N页数据同步
                            sMsg = sMsg & ExcelData2DB(sTotalDataStr, j, sBill_ID, sBill_NO) & vbCrLf
                        End If
                    Next
                End If
            Else

                ' Without the picker, the active worksheet's Index serves as the sheet index.
                sMsg = sMsg & ExcelData2DB(sTotalDataStr, Me.WorkbookView.ActiveSheet.Index, sBill_ID, sBill_NO) & vbCrLf

            End If

        Catch ex As Exception

        End Try
        Return sMsg
    End Function
    ''' <summary>
    ''' Adds one new TBILL_DATA revision holding the bill XML, form version, user, time stamps and
    ''' file path, each as a 'column〓value' pair. Errors are shown and not passed on, so modifyBill
    ''' still reports success after a failed insert.
    ''' </summary>
    Private Sub insertBillData(ByVal billid As String, ByVal sXml As String, ByVal TaskID As String, ByVal sFile As String)
        Try

            Dim vData(8) As String
            vData(0) = "BILLD_BILL_ID〓" & billid
            vData(1) = "BILLD_XML〓" & sXml
            vData(2) = "BILLD_FORMV_ID〓" & mFormVersionID
            vData(3) = "BILLD_CREATE_USER〓" & sysParams(1)
            vData(4) = "BILLD_CREATE_DATE〓" & Microsoft.VisualBasic.Format(Now, "yyyy-MM-dd HH:mm:ss")
            vData(5) = "BILLD_LAST_USER〓" & sysParams(1)
            vData(6) = "BILLDL_LAST_DATETIME〓" & Format(Now, "yyyy-MM-dd HH:mm:ss")
            vData(7) = "BILLD_TASK_ID〓" & TaskID
            vData(8) = "BILLD_FILE〓" & sFile

            ' BILLD_ID is named as the key column, and vData gives it no value.
            AppDB.AddNew(sysParams, "TBILL_DATA", "BILLD_ID", vData, True, G_WS)
        Catch ex As Exception
            ShowStandardError(ex, "insertBillData")
        End Try
    End Sub

    '修改单据
    Public Sub modifyBill()
        ' Any exception ends the method with its message, without the success message.
        Try
            '1.先清楚记录
            '2.插入数据
            '3.修改单据信息
            Dim s1, sReturn, sBillFileServerFile As String
            ' The old rows are deleted before submitExcelData writes the sheets again, so repeated
            ' edits don't leave duplicate rows. The deletion stands even if nothing is written
            ' back.
            s1 = "delete * from " & m_Table & " where BILL_ID_系统='" & Replace(mBillID, "'", "''") & "'"
            ExecuteSql(sysParams, s1)

            sReturn = submitExcelData(mBillID, mBillNo)
            ' Each sheet stored adds a line "工作表:i 增加 n | ". A sheet that failed (its error shown)
            ' adds an empty line, and none is added when no sheet was picked; then no revision is
            ' saved.
            If sReturn = "" OrElse (vbCrLf & sReturn).Contains(vbCrLf & vbCrLf) Then Exit Sub

            sBillFileServerFile = ""
            ' When G_DB_TYPE is 2, the sheet is saved under G_StartPath, uploaded, and recorded by
            ' its relative path. For any other G_DB_TYPE, it is saved under sysParams(3) and
            ' recorded by the full path.
            If G_DB_TYPE = 2 Then
                ' The file is written as FileFormat.Excel8, so a name with ".xlsx" anywhere in it gets
                ' ".xls", and any other keeps its last four characters, as "a.xls" gives ".xls". The
                ' stored name is a new GUID under a yyyyMMdd folder.
                If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                    sBillFileServerFile = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & ".xls"
                Else
                    sBillFileServerFile = "Bill_EXCEL\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & Microsoft.VisualBasic.Right(mExcelFile, 4)
                End If
            Else
                If mExcelFile.ToLower.IndexOf(".xlsx") > -1 Then
                    sBillFileServerFile = "Excels\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & ".xls"
                Else
                    sBillFileServerFile = "Excels\" & Format(Now, "yyyyMMdd") & "\" & GetNewGUID() & Microsoft.VisualBasic.Right(mExcelFile, 4)
                End If
            End If

            ' GetLock holds the workbook set while the sheet is written, and the Finally block
            ' releases it even if SaveAs throws.
            WorkbookView.GetLock()
            Try
                If G_DB_TYPE = 2 Then
                    Dim sPath As String
                    ' Cutting at the last '\' leaves the folder. For example, a start path plus
                    ' 'Bill_EXCEL\day\guid.xls' gives the start path plus 'Bill_EXCEL\day', and
                    ' that folder is created when it is missing.
                    sPath = Microsoft.VisualBasic.Left(G_StartPath & sBillFileServerFile, (G_StartPath & sBillFileServerFile).LastIndexOf("\"))
                    If Not Directory.Exists(sPath) Then
                        Directory.CreateDirectory(sPath)
                    End If
                    ' The file is always written as FileFormat.Excel8, as its name above says.
                    WorkbookView.ActiveWorksheet.SaveAs(G_StartPath & sBillFileServerFile, FileFormat.Excel8)
                Else

                    Dim sPath As String
                    sPath = Microsoft.VisualBasic.Left(sysParams(3) & sBillFileServerFile, (sysParams(3) & sBillFileServerFile).LastIndexOf("\"))
                    If Not Directory.Exists(sPath) Then
                        Directory.CreateDirectory(sPath)
                    End If

                    WorkbookView.ActiveWorksheet.SaveAs(sysParams(3) & sBillFileServerFile, FileFormat.Excel8)
                End If

            Finally
                WorkbookView.ReleaseLock()
            End Try

            If G_DB_TYPE = 2 Then
                ' The upload uses the 'root' area and the same relative name, and it happens
                ' before the revision row records that name.
                FileServer.uploadFileFromWS(sysParams, "root", sBillFileServerFile, G_StartPath & sBillFileServerFile, G_WS, "")
                insertBillData(mBillID, m_Xml_Content, "", sBillFileServerFile)
            Else
                insertBillData(mBillID, m_Xml_Content, "", sysParams(3) & sBillFileServerFile)
            End If

            ' Success is reported once the file has been saved and insertBillData has returned.
            MsgBox("修改成功！", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            ShowStandardError(ex, "modifyBill")
        End Try
    End Sub

End Class
