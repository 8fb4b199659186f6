Imports DBBase

''' <summary>
''' The bill's own jobs: its number, approving or rejecting the task the user acts on, its
''' attachments in the bottom panel and the user's collected data.
''' </summary>
Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>
    ''' The TWFE_TASK row the approver acts on; the opener sets it with mType "audit".
    ''' </summary>
    Public mTaskID As String = ""

    ''' <summary>
    ''' The attachment list shown in PanelDown, made on the first click of 附件.
    ''' </summary>
    Private mListFile As ListFile

    ''' <summary>
    ''' Numbers a new bill in the background; setBillNo writes the number into its cell.
    ''' </summary>
    Private Sub getIniBillNo()
        Dim mDatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
        mDatabaseBackDo.mType = "getIniBillNo"
        mDatabaseBackDo.mForm = Me
        mDatabaseBackDo.startRunBGSearch()
    End Sub

    Private Sub ToolStripButtonAgree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAgree.Click
        m_type = 1
        auditBill()
    End Sub

    Private Sub ToolStripButtonNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonNo.Click
        m_type = 0
        auditBill()
    End Sub

    ''' <summary>
    ''' The toolbar stays disabled until AuditOK handles the result of setAuditBill.
    ''' </summary>
    Private Sub auditBill()
        ToolStrip1.Enabled = False
        System.Windows.Forms.Application.DoEvents()

        Dim mDatabaseBackDo As DatabaseBackDo = New DatabaseBackDo
        mDatabaseBackDo.mForm = Me
        mDatabaseBackDo.mSql = m_Xml_Content
        mDatabaseBackDo.mType = "auditBillExcel"
        mDatabaseBackDo.startRunBGSearch()
    End Sub

    ''' <summary>
    ''' Runs in DatabaseBackDo's worker. The user's task is done: its result (同意 or 驳回 with the
    ''' opinion), user and time are recorded and its TASK_FLAG set to 1. makeFreeTask then moves
    ''' the flow on: the next post's task, or the bill closed or rejected. Returns "" or the error.
    ''' </summary>
    Public Function setAuditBill(ByVal sXml As String) As Object
        Try
            Dim sResult As String = IIf(m_type = 1, "同意", "驳回")
            If ToolStripComboBox1.Text.Trim <> "" Then sResult = sResult & "：" & ToolStripComboBox1.Text.Trim

            Dim vData(3) As String
            vData(0) = "TASK_FLAG〓1"
            vData(1) = "TASK_RESULT〓" & sResult
            vData(2) = "TASK_LAST_USER〓" & sysParams(1)
            vData(3) = "TASK_LAST_DATETIME〓" & Format(Now, "yyyy-MM-dd HH:mm:ss")
            AppDB.UpdateData(sysParams, "TWFE_TASK", "TASK_ID", mTaskID, False, vData)

            makeFreeTask(sXml, mBillID, mTaskID)
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Public Sub AuditOK(ByVal result As Object)
        If result IsNot Nothing AndAlso result.ToString = "" Then
            G_Main.TimerApplyCount.Enabled = True
            Me.Close()
        Else
            MsgBox("审批出错！" & vbCrLf & result, MsgBoxStyle.Information, "系统提示")
            ToolStrip1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' 附件: shows or hides the bill's attachment list in the bottom panel. For a submitted bill
    ''' each added or removed file is stored at once.
    ''' </summary>
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If mListFile Is Nothing Then
            mListFile = New ListFile
            mListFile.Dock = DockStyle.Fill
            mListFile.mBill_ID = mBillID
            mListFile.mBill_NO = mBillNo
            mListFile.mBooModify = (mBillID <> "")
            PanelDown.Controls.Add(mListFile)
            mListFile.getBillAtt()
        End If
        PanelDown.Visible = Not PanelDown.Visible
        Splitter3.Visible = PanelDown.Visible
    End Sub

    ''' <summary>
    ''' 查看已收集数据: the rows this user has submitted into the template's table.
    ''' </summary>
    Private Sub ToolStripButton1_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        LinkLabel10_LinkClicked(Nothing, Nothing)
    End Sub

End Class
