Imports DBBase

Partial Public Class frmMainBasicData

    ''' <summary>
    ''' Opens the bill of a list row (its 单号) in frmBillExcell. From the to-do list (1.12.3.5) a
    ''' bill whose open task falls to the user opens to be audited, with 修改保存 where that
    ''' task's post may modify the bill; any other bill opens to be read, with its attachments.
    ''' </summary>
    Public Sub show_billFromNo(ByVal billFromNo As String)
        Try
            Dim fFound As Form = Nothing
            If G_Main.boo_ShowFormTure(billFromNo, fFound) Then Exit Sub

            Dim frm As New frmBillExcell
            frm.mBillNo = billFromNo
            frm.mType = "read"
            ' One row per task of the bill; TASK_REMARK keeps the post's 单据是否修改 (Y/N).
            Dim ds As DataSet = AppDB.getDataSet(sysParams, "select BILL_ID, TASK_ID, TASK_FLAG, TASK_HEADSHIP, TASK_USER, TASK_REMARK from VBILL_TASK where BILL_NO='" & Replace(billFromNo, "'", "''") & "'", G_WS)
            For Each dr As DataRow In ds.Tables(0).Rows
                frm.mBillID = dr("BILL_ID").ToString
                If mUIID = "1.12.3.5" AndAlso dr("TASK_FLAG").ToString = "0" AndAlso dr("TASK_HEADSHIP").ToString <> "" AndAlso booMyTask(dr) Then
                    frm.mType = "audit"
                    frm.mTaskID = dr("TASK_ID").ToString
                    If dr("TASK_REMARK").ToString = "Y" Then
                        frm.ToolStripButtonModify.Text = "修改保存"
                        frm.ToolStripButtonModify.Visible = True
                    End If
                End If
            Next
            If frm.mType = "read" Then frm.ToolStripButton5.Visible = True

            frm.Text = billFromNo
            frm.TabText = billFromNo
            frm.Tag = billFromNo
            frm.Show(G_Main.DockPanel)
            frm.getExcelAudit()
        Catch ex As Exception
            modFunction.ShowStandardError(ex, "show_billFromNo")
        End Try
    End Sub

    ''' <summary>
    ''' A task falls to the user when it names one of his posts or himself, as the to-do list
    ''' selects them; the administrator (root) sees every task.
    ''' </summary>
    Private Function booMyTask(ByVal dr As DataRow) As Boolean
        If G_USER_TYPE = "root" Then Return True
        If dr("TASK_USER").ToString.IndexOf("▓" & sysParams(1) & "▓") > -1 Then Return True
        For Each sHeadship As String In G_Main.HeadshipID.Split("|"c)
            If sHeadship.Trim <> "" AndAlso dr("TASK_HEADSHIP").ToString.IndexOf("▓" & sHeadship & "▓") > -1 Then Return True
        Next
        Return False
    End Function

End Class
