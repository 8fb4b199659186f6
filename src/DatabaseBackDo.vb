Imports System.ComponentModel
Public Class DatabaseBackDo
    Private m_AsyncWorkerSearch As New System.ComponentModel.BackgroundWorker
    Public mType As String = ""
    Public mName As String = ""
    Public mTable As String = ""
    Public mKey As String = ""
    Public mKeyValue As String = ""
    Public mUpdatefield As String = ""
    Public mUpdateValue As String = ""
    Public mValue As String(,) = Nothing
    Public mSql As String = ""
    Public mForm As System.Windows.Forms.Form = Nothing
    Public mUrl As String = ""
    Public mDVlist As System.Windows.Forms.DataGridView = Nothing
    Public mRow As Integer = 0
    Public sysParamsRe() As String
    Public mObject As Object
    Public mFiledAndValue As String()
    Public mCount As Integer = 0
    Public mNO As String = ""
    Public Sub New()
        iniBackGroundSearch()
    End Sub

    Private Sub iniBackGroundSearch()
        m_AsyncWorkerSearch.WorkerReportsProgress = True
        m_AsyncWorkerSearch.WorkerSupportsCancellation = True
        AddHandler m_AsyncWorkerSearch.RunWorkerCompleted, AddressOf bwAsyncSearch_RunWorkerCompleted
        AddHandler m_AsyncWorkerSearch.DoWork, AddressOf bwAsyncSearch_DoWork
    End Sub

    '正式执行任务的函数
    Private Sub bwAsyncSearch_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try

            Select Case mType
                Case "checkUser", "get_UI", "get_HSS", "getSiteDs", "getHssystemDs", "getTemplateDs", "getTemplateVersionDs", "getTemplateContentDs", "getTemplateContentDsNew", "getTemplateContentDsNewBill", "getDATA_DEFINITION", "getBillTree", "getBillData", "getProcessDs", "getTemplateAuditDs", "getListCount1.12.3.5", "getListCount1.12.3.2", "getAUDIT_ATTITUDE", "getChatList", "getBillChatList", "getProcessDs", "getTCREDITCount", "get_UI_NEWds", "getREPORT_FILE", "getNewsNotes", "getStandardTempDS", "getStandardTempDSAudit", "getBooUnion", "getBillAtt", "getCustomerChatList", "getBooBillUnion", "getTemplateField", "TROLE_FIELD", "getTROLE_FIELD", "getFormList", "checkUsermini", "getTBILL_DATA", "updateUserLogin", "getTaskImage", "getchart", "getDocManage", "getBillRemark", "getTitleFee", "getNoteList", "getBillChatListKH", "getFormsDS", "getUserData", "getBillFocus", "getUserChatList", "getTemplateExcelDs", "getExcelAudit", "getSumData", "getExcelTaskList", "getExcelReport", "getExcelDataTable", "getKehuData", "get_UI_NEW_DIY", "get_Save_Report", "getTBILL_DATA_EXCEL", "getUnionDataTable", "getExcelDataSql"
                    e.Result = AppDB.getDataSet(sysParams, mSql, G_WS)
                Case "frmMainData_getIniData", "frmMainData_getData", "getIniDataSql", "getUIApplyCount", "getApplyTemplate"
                    e.Result = AppDB.getDataSet(sysParams, mSql, G_WS)
                Case "getReAudit", "getFORM_ROLES", "getUserRoles", "getApplyCount", "deleteBillAllData", "getBasicData", "getUSER_ROLES", "getUSER_HEADSHIPS"

                    e.Result = AppDB.getMulDataSet(sysParams, mSql, mTable, Nothing)
                Case "getDEPARTMENT_OBJECT", "getTPROJECT_OBJECT", "getTHS_SYSTEM_OBJECT", "getTTEMPLATE_OBJECT", "getUI_ROLES", "getBILLC_SUBJECT_FEE_BUDGET", "getREPORT_OBJECT", "getEXDATA_OBJECT", "getUSER_HEADSHIPS_TASK", "getSUBJECT_FEE_OBJECT", "getASS_DATA", "getBillFeeTreeCheck"
                    ' frmTreeviewCheck's trees: its "|"-joined statements, tables named by mTable.
                    e.Result = AppDB.getMulDataSet(sysParams, mSql, mTable, Nothing)
                Case "getIniBillNo"
                    e.Result = BillNoGenerator.GenerateBillNo(sysParams, sysParams(5), G_WS)
                Case "submitBillExcel"
                    Dim frm As frmBillExcell = mForm
                    e.Result = frm.getSubmitBill(mSql, mTable)
                Case "auditBillExcel"
                    Dim frm As frmBillExcell = mForm
                    e.Result = frm.setAuditBill(mSql)
                Case "insert_Online"
                    e.Result = G_Main.insert_Online()
                Case "getTodayCal"
                    e.Result = getTodayInfo(Now.ToString)
                Case "uploadfile"
                    FileServer.uploadFileFromWS(sysParams, "root", mTable, mSql, G_WS, mNO)
                Case "downloadfile"
                    e.Result = FileServer.getFileFromWS(sysParams, "", mTable, mSql, G_WS)
            End Select
        Catch ex As Exception
            ApplicationLog.WriteToFile(sysParams, ex, "DatabaseBackDo." & mType)
        End Try

    End Sub

    Public Sub startRunBGSearch()
        '使用线程执行任务
        Try
            If m_AsyncWorkerSearch.IsBusy Then
                m_AsyncWorkerSearch.CancelAsync()
            Else
                m_AsyncWorkerSearch.RunWorkerAsync()
            End If
        Catch ex As Exception
            ShowStandardError(ex, "startRunBGSearch")
        End Try

    End Sub

    Private Sub bwAsyncSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Try

            If (Not e.Error Is Nothing) Then
                MessageBox.Show(e.Error.Message)
            ElseIf e.Cancelled Then
            Else
                Select Case mType
                    Case "getBasicData"
                        G_Main.BasicDataDS = e.Result

                    Case "checkUser"
                        Dim frm As frmLG = mForm
                        frm.checkUser(e.Result)
                    Case "get_UI"
                        G_Main.UserApply1.getApplyUI(e.Result)
                        G_Main.getUserRoles()
                    Case "getApplyTemplate"
                        G_Main.UserApply1.getApplyTemplate(e.Result)
                    Case "getIniDataSql"
                        G_Main.DataSqlDS = e.Result
                        G_Main.getUserApplyCount(G_Main.DataSqlDS)
                        G_Main.UserApply1.getUIApplyCount(G_Main.DataSqlDS)
                    Case "frmMainData_getIniData"
                        Dim frm As frmMainData = mForm
                        frm.showIniData(e.Result)
                    Case "frmMainData_getData"
                        Dim frm As frmMainData = mForm
                        frm.showData(e.Result)
                    Case "getIniBillNo"
                        Dim frm As frmBillExcell = mForm
                        frm.setBillNo(e.Result.ToString)
                    Case "getUserApplyCount"
                        G_Main.DataSqlDS = e.Result
                        G_Main.getUserApplyCount(G_Main.DataSqlDS)
                    Case "getApplyCount"
                        G_Main.setUserApplyCount(e.Result)
                    Case "getKehuData"
                        G_Main.KehuData1.showData(e.Result)

                    Case "getTemplateExcelDs"
                        Dim frm As frmBillExcell = mForm
                        frm.getTemplateContent(e.Result)
                    Case "getExcelTaskList"
                        Dim frm As frmBillExcell = mForm
                        frm.show_TaskList(e.Result)
                    Case "getDEPARTMENT_OBJECT", "getTPROJECT_OBJECT", "getTHS_SYSTEM_OBJECT", "getTTEMPLATE_OBJECT", "getUSER_ROLES", "getUSER_HEADSHIPS", "getUI_ROLES", "getBILLC_SUBJECT_FEE_BUDGET", "getREPORT_OBJECT", "getEXDATA_OBJECT", "getUSER_HEADSHIPS_TASK", "getSUBJECT_FEE_OBJECT", "getASS_DATA", "getFORM_ROLES"
                        Dim frm As frmTreeviewCheck = mForm
                        frm.get_Tree(e.Result, frm.FieldParent, frm.mFieldName, frm.mFieldID, frm.FieldCode)
                    Case "getBillFeeTreeCheck"
                        Dim frm As frmTreeviewCheck = mForm
                        frm.get_Tree(e.Result, frm.FieldParent, frm.mFieldName, frm.mFieldID, frm.FieldCode)
                    Case "getTemplateField"
                        Dim frm As frmTreeviewCheck = mForm
                        frm.getXmlStruct(e.Result)
                    Case "get_UI_NEW_DIY"
                        G_Main.UI_NEW_DIY1.get_UI(e.Result)
                    Case "getUserRoles"
                        G_Main.getUserRolesName(e.Result)
                    Case "submitBillExcel"
                        Dim frm As frmBillExcell = mForm
                        frm.getSubmitBillContent(e.Result, mTable)
                    Case "get_Save_Report"
                        Dim frm As frmBillExcelDA = mForm
                        frm.TreeData_DeptFeeData(e.Result)

                    Case "getExcelAudit"
                        Dim frm As frmBillExcell = mForm
                        frm.getBillDetail(e.Result)
                    Case "getBillFocus"
                        Dim frm As frmStart = mForm
                        frm.Bill_Focus1.showData(e.Result)
                    Case "getUIApplyCount"
                        ' A count that comes back after get_UIds rebuilt the list is dropped.
                        If CInt(mKeyValue) >= G_Main.UserApply1.ListView1.Items.Count OrElse G_Main.UserApply1.ListView1.Items(CInt(mKeyValue)).Tag.ToString.Split("|")(1) <> mKey Then Exit Select
                        Dim mText As String = G_Main.UserApply1.ListView1.Items(CInt(mKeyValue)).Text
                        If mText.IndexOf(" ") > -1 Then
                            mText = Left(mText, mText.IndexOf(" ")).Trim
                        End If
                        Dim ss As String = e.Result.Tables(0).Rows(0).Item(0).ToString
                        mText &= " (" & ss & ")"
                        G_Main.UserApply1.ListView1.Items(CInt(mKeyValue)).Text = mText
                        If mKey = "1.12.3.5" Then
                            If ss <> "0" Then
                                G_Main.PopupNotifier1.TitleText = "任务提示"
                                G_Main.PopupNotifier1.ContentText = "当前有待你处理的任务：" & ss
                                G_Main.PopupNotifier1.bShouldRemainVisible = False
                                G_Main.PopupNotifier1.Popup()
                            End If
                        End If
                    Case "getTodayCal"
                        G_StartForm.Label1.Text = e.Result.ToString.Trim

                    Case "getNewsNotes"
                        If mKey = "mynote" Then
                        Else
                            G_StartForm.MyNote1.showList(e.Result)
                        End If
                    Case "getUnionDataTable"
                        Dim frm As frmBillExcelDataUnion = mForm
                        frm.showData(e.Result)
                    Case "auditBillExcel"
                        Dim frm As frmBillExcell = mForm
                        frm.AuditOK(e.Result)
                    Case "getTBILL_DATA_EXCEL"
                        Dim frm As frmBillExcell = mForm
                        frm.setTBILL_DATA(e.Result)
                    Case "getBillAtt"
                        Dim frm As ListFile = mObject
                        frm.setBillAtt(e.Result)

                    Case "downloadfile"
                        Dim frm As frmBillExcell = mForm
                        frm.openExcelBill(e.Result.ToString)
                    Case "getReAudit"
                        Dim frm As frmReAudit = mForm
                        frm.showData(e.Result)
                End Select
            End If
        Catch ex As Exception
            ShowStandardError(ex, "bwAsyncSearch_RunWorkerCompleted")
        End Try

    End Sub
    Private Sub insertTTRY()
        Try
            Dim ip As String = ""
            Dim mRemo As String = ""
            Try
                mRemo = System.Net.Dns.GetHostName()
                ip = System.Net.Dns.GetHostByName(mRemo).AddressList(0).ToString()
            Catch ex As Exception
            End Try
            Dim mCol(6) As String
            mCol(0) = "TT_NAME〓" & My.Computer.Name
            mCol(1) = "TT_COMPANY〓" & mRemo
            mCol(2) = "TT_ADD〓" & ip
            mCol(3) = "TT_QQ〓"
            mCol(4) = "TT_TEL〓"
            mCol(5) = "TT_REMARK〓"
            mCol(6) = "TT_MAIL〓"
            sysParams(2) = "server=.;Enlist=False;uid=sa;pwd=<password>;database=WelsaTor"
            sysParams(7) = "http://updates.example:888"
            G_WS = Nothing
            AppDB.AddNew(sysParams, "TTRY", "TT_ID", mCol, True, G_WS)
            G_WS = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
