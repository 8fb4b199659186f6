''' <summary>
''' Names a saved summary or search. It writes one TUI_NEW item (UIN_CLASS 'M', UIN_TYPE mType):
''' for frmBillExcelDataUnion the union's SQL and field mapping, "sql●table slots▓field◆...", under
''' the union form's Tag (an edited union is saved over its own item); for frmBillExcelFind the
''' conditions, "field;compare;value;logic|...", with the summary searched (the Tag of its
''' frmBillExcelDA) as UIN_PARENT. mValue returns what was saved, mID its UIN_ID, and mBooOK is
''' set.
''' </summary>
Public Class frmBillExcelSave

    Public mfrmBillExcelDataUnion As frmBillExcelDataUnion = Nothing
    Public mfrmBillExcelFind As frmBillExcelFind = Nothing
    Public mType As String = ""
    Public mBooOK As Boolean = False
    Public mValue As String = ""
    Public mID As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If TextBox1.Text.Trim = "" Then
            MsgBox("名称不能为空！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Try
            Dim sID As String = ""
            Dim sParent As String = ""
            Dim sValue As String = ""
            If Not mfrmBillExcelDataUnion Is Nothing Then
                If Not mfrmBillExcelDataUnion.Tag Is Nothing Then sID = mfrmBillExcelDataUnion.Tag.ToString
                sValue = mfrmBillExcelDataUnion.texteditor1.Text & "●"
                For Each r As DataGridViewRow In mfrmBillExcelDataUnion.DataGridView2.Rows
                    sValue &= r.Cells(1).Value.ToString & "▓" & r.Cells(2).Value.ToString & "◆"
                Next
            ElseIf Not mfrmBillExcelFind Is Nothing Then
                For Each r As DataGridViewRow In mfrmBillExcelFind.DataGridView1.Rows
                    sValue &= r.Cells(0).Value.ToString & ";" & r.Cells(1).Value.ToString & ";" & r.Cells(2).Value.ToString & ";" & r.Cells(3).Value.ToString & "|"
                Next
                If Not mfrmBillExcelFind.mfrmBillExcelDA Is Nothing AndAlso Not mfrmBillExcelFind.mfrmBillExcelDA.Tag Is Nothing Then
                    sParent = mfrmBillExcelFind.mfrmBillExcelDA.Tag.ToString
                End If
            End If
            Dim mCol(6) As String
            mCol(0) = "UIN_NAME〓" & TextBox1.Text.Trim
            mCol(1) = "UIN_PARENT〓" & sParent
            mCol(2) = "UIN_TYPE〓" & mType
            mCol(3) = "UIN_CLASS〓M"
            mCol(4) = "UIN_ACTIVE〓Y"
            mCol(5) = "UIN_VALUE〓" & sValue
            Dim booNew As Boolean = True
            If sID <> "" Then
                booNew = DBBase.AppDB.UpdateData(sysParams, "TUI_NEW", "UIN_ID", sID, False, mCol, Nothing).Tables(0).Rows.Count = 0
                mCol(6) = "UIN_ID〓" & sID
            End If
            If booNew Then
                sID = DBBase.AppDB.AddNew(sysParams, "TUI_NEW", "UIN_ID", mCol, True, Nothing).Tables(0).Rows(0)("UIN_ID").ToString
            End If
            mValue = sValue
            mID = sID
            mBooOK = True
            G_Main.UI_NEW_DIY1.get_UI_NEWds()
            Me.Close()
        Catch ex As Exception
            ShowStandardError(ex, "保存")
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
