' Collects a template's code, name, type and remark, then on OK either updates an existing TFORM
' row or saves a new template version. Before OK, the caller sets mfrmBillExcell, mBooModify and
' mFormID; modify mode also needs the original name in TextBoxFormName.Tag. Afterwards the caller
' reads booOK, mFormID and mFormVersionID. In the save path a TFORM row is inserted only when
' mFormID is empty, and the designer's XML and file-plus-sheet string then go into a new
' TFORM_VERSION row. The sysParams array supplies the site at index 0 and the user at index 1.
Imports DBBase

Public Class frmFormExcel
    ''' <summary>
    ''' Supplies the XML, sheet configs and Excel file name for a new version, so it must be set
    ''' before OK outside modify mode. Its m_Xsl_Content is overwritten with the built string.
    ''' </summary>
    Public mfrmBillExcell As frmBillExcell = Nothing
    ''' <summary>
    ''' Becomes True only after a successful update or save, so the opener can tell a save from a
    ''' cancel or failure.
    ''' </summary>
    Public booOK As Boolean = False
    ''' <summary>
    ''' When empty, OK inserts a TFORM row and stores its FORM_ID here; when already set, the new
    ''' version is attached to that form.
    ''' </summary>
    Public mFormID As String = ""
    Public mHSsystem As String = ""
    Public mFormVersionID As String = ""
    Public mFORMV_DATA_TYPE As String = "N"
    ''' <summary>
    ''' Selects the update path in OK_Click, which rewrites TFORM and writes no version.
    ''' </summary>
    Public mBooModify As Boolean = False

    Private Sub frmFormExcel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default code is a two-digit year, month and day, followed by "-1".
        Me.TextBoxFormCode.Text = Format(Now(), "yyMMdd-") & "1"
        getForm()
    End Sub

    ''' <summary>
    ''' GROUP BY yields each FORM_TYPE once and the first is selected; any error is swallowed and
    ''' leaves the list as it is.
    ''' </summary>
    Private Sub getForm()
        Try
            Dim sqlstr As String = "select FORM_TYPE from TFORM group by FORM_TYPE "
            Dim dsTemp As DataSet = AppDB.getDataSet(sysParams, sqlstr, Nothing)
            If dsTemp.Tables(0).Rows.Count > 0 Then
                Dim row As DataRow
                For Each row In dsTemp.Tables(0).Rows
                    Me.ComboBoxDiyType.Items.Add(row("FORM_TYPE").ToString())
                Next
                If Me.ComboBoxDiyType.Items.Count > 0 Then
                    Me.ComboBoxDiyType.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted SQL literal, e.g. a'b becomes a''b; Nothing
    ''' becomes "".
    ''' </summary>
    Private Function SafeSql(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("'", "''")
    End Function

    Private Sub OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK.Click
        ErrorProvider1.Clear()
        '验证数据
        If TextBoxFormCode.Enabled Then
            If Me.TextBoxFormCode.Text.Trim = "" Then
                ErrorProvider1.SetError(TextBoxFormCode, Label1.Text & "不能为空！")
                Exit Sub
            End If
        End If

        If Me.TextBoxFormName.Text.Trim = "" Then
            ErrorProvider1.SetError(TextBoxFormName, Label2.Text & "不能为空！")
            Exit Sub
        End If

        If Me.ComboBoxDiyType.Text.Trim = "" Then
            ErrorProvider1.SetError(ComboBoxDiyType, Label10.Text & "不能为空！")
            Exit Sub
        End If

        ' Showing the label and pumping messages lets it paint before the blocking database calls.
        Label3.Visible = True
        Application.DoEvents()
        Try
            If mBooModify Then
                ' Excluding the original name from Tag lets an unchanged name pass: with Tag "A"
                ' and new name "A", no row is found.
                Dim sqlstr As String = "SELECT  FORM_ID FROM  TFORM where FORM_NAME='" & SafeSql(Me.TextBoxFormName.Text.Trim) & "' and FORM_NAME<>'" & SafeSql(Me.TextBoxFormName.Tag.ToString.Trim) & "' "
                Dim dsTemp As DataSet = AppDB.getDataSet(sysParams, sqlstr, G_WS)
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    ErrorProvider1.SetError(TextBoxFormName, Label2.Text & "已经存在相同的模板名称，请更换再试！")
                    Label3.Visible = False
                    Exit Sub
                End If
                Dim sFORM_UNIONACTIVE As String = "N"
                Dim sFORM_UNIONID As String = ""
                Dim sFORM_UNIONTYPE As String = ""
                ' The row is found by its original name, so a rename works; the union fields are
                ' reset to inactive and empty.
                sqlstr = "update TFORM set FORM_HS='" & "HS_PUBLIC" & "', " & _
                "FORM_CODE='" & SafeSql(Me.TextBoxFormCode.Text.Trim) & "'," & _
                "FORM_NAME='" & SafeSql(Me.TextBoxFormName.Text.Trim) & "'," & _
                "FORM_REMARK='" & SafeSql(Me.TextBoxFormRemark.Text) & "', " & _
                "FORM_DATA_TYPE='N'," & _
                "FORM_EXPENSE_TYPE='N'," & _
                "FORM_LAST_DATETIME='" & Now().ToString & "'," & _
                "FORM_LAST_USER='" & SafeSql(sysParams(1)) & "'," & _
                "FORM_UNION_ACTIVE='" & sFORM_UNIONACTIVE & "'," & _
                "FORM_UNION='" & sFORM_UNIONID & "'," & _
                "FORM_TYPE='" & SafeSql(Me.ComboBoxDiyType.Text.Trim) & "' where FORM_NAME='" & SafeSql(Me.TextBoxFormName.Tag.ToString) & "'"
                AppDB.getDataSet(sysParams, sqlstr, G_WS)
                booOK = True
                Me.Close()
                Exit Sub
            End If

            Dim sFormID As String = ""
            If Me.mFormID = "" Then
                Dim sqlstrTemp As String = "SELECT  FORM_ID FROM  TFORM where FORM_NAME='" & SafeSql(Me.TextBoxFormName.Text.Trim) & "'"
                Dim dsTemp As DataSet = AppDB.getDataSet(sysParams, sqlstrTemp, G_WS)
                If dsTemp.Tables(0).Rows.Count > 0 Then
                    ErrorProvider1.SetError(TextBoxFormName, Label2.Text & "已经存在相同的模板名称，请更换再试！")
                    Label3.Visible = False
                    Exit Sub
                End If

                ' If TForm_Add failed it returned Nothing, so this indexing raises and the outer
                ' Catch shows the message.
                sFormID = Me.TForm_Add.Tables(0).Rows(0).Item("FORM_ID").ToString
                mFormID = sFormID
            Else
                sFormID = mFormID
            End If

            Dim sFormVersionID As String = ""
            Dim sFormV_Xml As String = ""
            Dim sFormV_Xsl As String = ""

            sFormV_Xml = mfrmBillExcell.getXmlData()

            Dim sSheet As String = ""
            ' Non-blank configs are joined, each followed by "◆": {"s1", "", Nothing, "s2"} gives
            ' "s1◆s2◆".
            For Each sConfig As String In mfrmBillExcell.mSheetConfig
                If Not sConfig Is Nothing Then
                    If Not sConfig.Trim = "" Then
                        sSheet = sSheet & sConfig & "◆"
                    End If
                End If
            Next

            ' The file name and sheet list are separated by "●", e.g. "book.xls●s1◆s2◆".
            sFormV_Xsl = mfrmBillExcell.mExcelFile & "●" & sSheet
            mfrmBillExcell.m_Xsl_Content = sFormV_Xsl

            ' The version code is always "1" and the print content is empty.
            mFormVersionID = TFormVersion_Add(sysParams, sFormID, sFormV_Xml, sFormV_Xsl, "").Tables(0).Rows(0).Item("FORMV_ID").ToString
            booOK = True
            MsgBox("保存成功！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "系统提示")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Builds 16 "column〓value" pairs for AppDB.AddNew into TFORM; the caller reads FORM_ID from
    ''' the result. On error it logs and returns Nothing.
    ''' </summary>
    Private Function TForm_Add() As DataSet
        Dim dsDB As DataSet = Nothing
        Try

            Dim str(15) As String
            str(0) = "FORM_CODE" & "〓" & Me.TextBoxFormCode.Text.Trim
            str(1) = "FORM_NAME" & "〓" & Me.TextBoxFormName.Text.Trim
            str(2) = "FORM_REMARK" & "〓" & Me.TextBoxFormRemark.Text.Trim
            str(3) = "FORM_HS" & "〓" & "HS_PUBLIC"
            str(4) = "FORM_SITE" & "〓" & sysParams(0)
            str(5) = "FORM_ACTIVE" & "〓" & "Y"
            str(6) = "FORM_TYPE" & "〓" & Me.ComboBoxDiyType.Text
            str(7) = "FORM_EXPENSE_TYPE" & "〓" & "N"
            str(8) = "FORM_CREATE_USER" & "〓" & sysParams(1)
            str(9) = "FORM_CREATE_DATETIME" & "〓" & Format(Now(), "yyyy-MM-dd HH:mm:ss")
            str(10) = "FORM_LAST_USER" & "〓" & sysParams(1)
            str(11) = "FORM_LAST_DATETIME" & "〓" & Format(Now(), "yyyy-MM-dd HH:mm:ss")
            str(12) = "FORM_DATA_TYPE" & "〓" & "N"
            str(13) = "FORM_UNION" & "〓" & ""
            str(14) = "FORM_UNION_TYPE" & "〓" & ""
            str(15) = "FORM_UNION_ACTIVE" & "〓" & "N"
            dsDB = AppDB.AddNew(sysParams, "TFORM", "FORM_ID", str, True, G_WS)
        Catch ex As Exception
            ApplicationLog.WriteToFile(sysParams, ex, "TForm_Add", Nothing)
        End Try
        Return dsDB
    End Function

    ''' <summary>
    ''' Works like TForm_Add with 11 columns for TFORM_VERSION; the caller reads FORMV_ID from the
    ''' result.
    ''' </summary>
    Private Function TFormVersion_Add(ByVal sysParams() As String, ByVal FORMV_FORM_ID As String, _
                                      ByVal sXml As String, ByVal sXsl As String, ByVal sPrint As String) As DataSet
        Dim dsDB As DataSet = Nothing
        Try
            Dim str(10) As String
            str(0) = "FORMV_FORM_ID" & "〓" & FORMV_FORM_ID
            str(1) = "FORMV_CODE" & "〓" & "1"
            str(2) = "FORMV_CREATE_USER" & "〓" & sysParams(1)
            str(3) = "FORMV_CREATE_DATETIME" & "〓" & Format(Now(), "yyyy-MM-dd HH:mm:ss")
            str(4) = "FORMV_LAST_USER" & "〓" & sysParams(1)
            str(5) = "FORMV_LAST_DATETIME" & "〓" & Format(Now(), "yyyy-MM-dd HH:mm:ss")
            str(6) = "FORMV_XML" & "〓" & sXml
            str(7) = "FORMV_XSL" & "〓" & sXsl
            str(8) = "FORMV_PRINT" & "〓" & sPrint
            str(9) = "FORMV_ACTIVE" & "〓" & "Y"
            str(10) = "FORMV_DATA_TYPE" & "〓" & mFORMV_DATA_TYPE
            dsDB = AppDB.AddNew(sysParams, "TFORM_VERSION", "FORMV_ID", str, True, G_WS)
        Catch ex As Exception
            ApplicationLog.WriteToFile(sysParams, ex, "TFormVersion_Add", Nothing)
        End Try
        Return dsDB
    End Function


End Class
