' Handles the sheets and approval tasks of a spreadsheet bill form. It reads per-sheet settings
' from mSheetConfig, lists the workbook's sheets, and rewrites the fields of a bill's XML
' according to an open state. It also starts background queries through DatabaseBackDo, tagged
' "getExcelAudit" and "getExcelTaskList", whose result columns match what getBillDetail and
' show_TaskList read. getBillDetail fills mSheetConfig from the stored XSL content, and
' booCheekSubmit reads entry 0 of it. Every method that touches WorkbookView takes its lock first
' and releases it in a Finally block, so the lock is freed on errors too.
Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Returns the text of a cell named by field 8 of the first sheet's config entry, or "" when it
    ''' cannot. Fields are separated by "▓" and hold "label：address" with a full-width colon. For
    ''' example, a field 8 of "X：B3" returns the value of B3 on the active worksheet. A missing
    ''' field, a missing colon, or an empty cell whose Value is Nothing makes ToString throw. The
    ''' inner Catch swallows that, so the result stays "".
    ''' </summary>
    Private Function booCheekSubmit() As String
        booCheekSubmit = ""
        WorkbookView.GetLock()
        Try
            Dim sheetAt() As String = mSheetConfig(0).Split("▓")
            Dim sheetPar As String
            Try
                sheetPar = sheetAt(8)
                ' Index 1 is the text after the full-width colon. If there is no colon, this
                ' throws IndexOutOfRange, which the surrounding Catch absorbs.
                If sheetPar.Split("：")(1) <> "" Then
                    booCheekSubmit = WorkbookView.ActiveWorksheet.Cells(sheetAt(8).Split("：")(1)).Value.ToString
                End If
            Catch ex As Exception

            End Try
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Function


    ''' <summary>
    ''' Shows the frmBillExcelSheets dialog with one grid row per worksheet, in workbook order. Only
    ''' the active sheet's row starts checked. The result is always "", and the dialog's choices are
    ''' not read here.
    ''' </summary>
    Private Function submitMulSheet() As String
        submitMulSheet = ""
        WorkbookView.GetLock()
        Try
            Dim workbook As SpreadsheetGear.IWorkbook = WorkbookView.ActiveWorkbook
            Dim worksheets As SpreadsheetGear.IWorksheets = workbook.Worksheets
            If worksheets.Count > 0 Then
                Dim mulSet As New frmBillExcelSheets
                For i As Integer = 0 To worksheets.Count - 1
                    ' SpreadsheetGear sheet indexes are zero-based, like i, so exactly one row
                    ' matches the active sheet.
                    If WorkbookView.ActiveWorksheet.Index = i Then
                        mulSet.DataGridView1.Rows.Add(True, worksheets(i).Name)
                    Else
                        mulSet.DataGridView1.Rows.Add(False, worksheets(i).Name)
                    End If
                Next
                ' ShowDialog blocks until the user closes the dialog. ReleaseLock runs only in the
                ' Finally block after this, so the workbook lock stays held while the dialog is
                ' open.
                mulSet.ShowDialog()
                mulSet.Dispose()

            End If
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Function

    ''' <summary>
    ''' Appends every sheet name to ComboBoxSheeet in workbook order, so combo index i names sheet
    ''' i. It then selects the active sheet and resizes mSheetConfig to match the sheet count.
    ''' </summary>
    Private Function iniMulSheet() As String
        iniMulSheet = ""
        WorkbookView.GetLock()
        Try
            Dim workbook As SpreadsheetGear.IWorkbook = WorkbookView.ActiveWorkbook
            Dim worksheets As SpreadsheetGear.IWorksheets = workbook.Worksheets
            If worksheets.Count > 0 Then
                For i As Integer = 0 To worksheets.Count - 1
                    ComboBoxSheeet.Items.Add(worksheets(i).Name)
                Next
                ComboBoxSheeet.SelectedIndex = WorkbookView.ActiveWorksheet.Index

                ' ReDim Preserve sets the upper bound to the item count, giving count+1 slots.
                ' With 3 sheets the indexes run 0..3. Existing entries are kept, new slots are
                ' Nothing, and entries beyond the new bound are dropped.
                ReDim Preserve mSheetConfig(ComboBoxSheeet.Items.Count)
            End If
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Function

    ''' <summary>
    ''' Joins the sheet names, each followed by "|". Sheets "A" and "B" give "A|B|", and an empty
    ''' workbook gives "".
    ''' </summary>
    Private Function getMulSheet() As String
        getMulSheet = ""
        WorkbookView.GetLock()
        Try
            Dim workbook As SpreadsheetGear.IWorkbook = WorkbookView.ActiveWorkbook
            Dim worksheets As SpreadsheetGear.IWorksheets = workbook.Worksheets
            If worksheets.Count > 0 Then
                For i As Integer = 0 To worksheets.Count - 1
                    getMulSheet &= worksheets(i).Name & "|"
                Next

            End If
        Finally
            WorkbookView.ReleaseLock()
        End Try
    End Function

    ''' <summary>
    ''' Parses the bill XML, finds the SaveTable node, and for each TBILL child overwrites field
    ''' nodes according to State. It returns the re-serialized document. Any exception shows an
    ''' error and leaves the result "".
    ''' </summary>
    Private Function getXmlDataNew(ByVal Xml As String, ByVal State As String) As String
        getXmlDataNew = ""
        Try
            Dim tmpuser As String
            tmpuser = mUserID
            ' Drops one leading character when the text does not start with "<", such as a stray
            ' prefix character. Only one character is removed. An empty string makes Substring
            ' throw and ends in the Catch.
            If Xml.Substring(0, 1) <> "<" Then
                Xml = Xml.Substring(1, Xml.Length - 1)
            End If
            Dim xDoc As New Xml.XmlDocument
            xDoc.LoadXml(Xml)
            Dim BillSystemNode As Xml.XmlNode
            BillSystemNode = xDoc.SelectSingleNode("//XmlData/SaveTable")
            If BillSystemNode Is Nothing Then
                For Each xnChild As Xml.XmlNode In xDoc.ChildNodes
                    If xnChild.LocalName = "SaveTable" Then BillSystemNode = xnChild
                Next
            End If

            If BillSystemNode.LocalName = "SaveTable" Then
                Dim xnec, xnec1 As Xml.XmlNode
                For Each xnec In BillSystemNode.ChildNodes
                    ' Element names are trimmed and upper-cased before comparison, so matching
                    ' ignores case and surrounding spaces.
                    If xnec.LocalName.Trim.ToUpper = "TBILL" Then
                        For Each xnec1 In xnec.ChildNodes
                            Select Case State
                                ' For new and preview, fields are filled from the logged-in user's
                                ' row (first row of UserDS's first table), sysParams(1),
                                ' G_USER_NAME and mFormVersionID. Only BILL_HS_SYSTEM checks that
                                ' the row exists. The other fields index Rows(0) directly, so an
                                ' empty table throws and lands in the outer Catch.
                                Case "new", "preview"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_HS_SYSTEM" Then
                                        ' An ini_data attribute equal to "N" keeps the template's
                                        ' own value. If the attribute is absent or has any other
                                        ' value, the default is written.
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            If G_Main.UserDS.Tables(0).Rows.Count > 0 Then
                                                xnec1.InnerText = G_Main.UserDS.Tables(0).Rows(0).Item("USER_HS_SYSTEM").ToString.Trim
                                            End If
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_SITE" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = G_Main.UserDS.Tables(0).Rows(0).Item("USER_SITE").ToString.Trim
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_SUBMIT_USER" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = sysParams(1)
                                            ' The desc attribute carries the display text beside
                                            ' the stored ID. It is updated only when the ID
                                            ' written is non-empty and the attribute already
                                            ' exists, because no attribute is created here.
                                            If xnec1.InnerText <> "" AndAlso xnec1.Attributes("desc") IsNot Nothing Then
                                                xnec1.Attributes("desc").Value = G_USER_NAME
                                            End If
                                        End If

                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_USER" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = sysParams(1)
                                            If xnec1.InnerText <> "" AndAlso xnec1.Attributes("desc") IsNot Nothing Then
                                                xnec1.Attributes("desc").Value = G_USER_NAME
                                            End If
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_DEPARTMENT" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = G_Main.UserDS.Tables(0).Rows(0).Item("USER_DEPARTMENT").ToString.Trim
                                            If xnec1.InnerText <> "" AndAlso xnec1.Attributes("desc") IsNot Nothing Then
                                                xnec1.Attributes("desc").Value = G_Main.UserDS.Tables(0).Rows(0).Item("DEPARTMENT_NAME").ToString.Trim
                                            End If
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_PROJECT" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = G_Main.UserDS.Tables(0).Rows(0).Item("USER_PROJECT").ToString.Trim
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_HEADSHIP" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = G_Main.UserDS.Tables(0).Rows(0).Item("USER_SIGN_HEADSHIP").ToString.Trim
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_TEMPLATE" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = mFormVersionID
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_TEMPLATE_TYPE" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = "T-EX"
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_FLAG" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = "DFT"
                                        End If
                                    End If
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_APPLY" Then
                                        If xnec1.Attributes("ini_data") Is Nothing OrElse xnec1.Attributes("ini_data").Value <> "N" Then
                                            xnec1.InnerText = ""
                                        End If
                                    End If
                                ' For edit, only the submitter and flag are reset, and ini_data is
                                ' not consulted.
                                Case "edit"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_SUBMIT_USER" Then xnec1.InnerText = sysParams(1)
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_FLAG" Then xnec1.InnerText = "DFT"
                                ' For renew, BILL_ID and BILL_BARCODE are cleared, so the bill
                                ' saves under a fresh identity. It keeps the number in mBillNo,
                                ' the system from sysParams(5), and the current template version.
                                Case "renew"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_HS_SYSTEM" Then xnec1.InnerText = sysParams(5)
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_TEMPLATE" Then xnec1.InnerText = mFormVersionID
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_SUBMIT_USER" Then xnec1.InnerText = sysParams(1)
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_FLAG" Then xnec1.InnerText = "DFT"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_ID" Then xnec1.InnerText = ""
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_NO" Then xnec1.InnerText = mBillNo
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_BARCODE" Then xnec1.InnerText = ""
                                ' For conver, the ID, barcode and number are all cleared, and
                                ' template fields are reset. BILL_APPLY takes the user ID captured
                                ' in tmpuser at entry, and BILL_IS_APPLY is set to "N".
                                Case "conver"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_HS_SYSTEM" Then xnec1.InnerText = sysParams(5)
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_BARCODE" Then xnec1.InnerText = ""
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_ID" Then xnec1.InnerText = ""
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_NO" Then xnec1.InnerText = ""
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_SUBMIT_USER" Then xnec1.InnerText = sysParams(1)
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_FLAG" Then xnec1.InnerText = "DFT"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_TEMPLATE" Then xnec1.InnerText = mFormVersionID
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_TEMPLATE_TYPE" Then xnec1.InnerText = "T-EX"
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_APPLY" Then xnec1.InnerText = tmpuser
                                    If xnec1.LocalName.Trim.ToUpper = "BILL_IS_APPLY" Then xnec1.InnerText = "N"
                                ' Audit, and any state not listed, changes no node. The XML is
                                ' still parsed and re-serialized.
                                Case "audit"

                            End Select
                        Next
                    End If
                Next
            End If
            Return xDoc.InnerXml
        Catch ex As Exception
            ShowStandardError(ex, "打开V6.0以上新模板出错！")
        End Try
    End Function

    ''' <summary>
    ''' Looks up one user row by ID. Single quotes are doubled so the value stays inside the SQL
    ''' string literal, so "O'Neil" becomes 'O''Neil'.
    ''' </summary>
    Private Function GetUser(ByVal user_id As String) As DataSet
        Dim strSQL As String = ""
        strSQL = "SELECT * FROM TUSER WHERE (USER_ID = '" & Replace(user_id, "'", "''") & "')"
        GetUser = AppDB.getDataSet(sysParams, strSQL, G_WS)

    End Function

    ''' <summary>
    ''' Builds a query for the newest bill data row, using TOP 1 ordered by BILLD_ORDER descending.
    ''' It selects by mBillID when set, otherwise by the bill IDs whose number is mBillNo. The RIGHT
    ''' OUTER JOIN keeps data rows that have no matching form version, and then the FORMV columns
    ''' are null. The query runs in the background, and nothing is returned here.
    ''' </summary>
    Public Sub getExcelAudit()
        Dim strSQL As String = ""
        If mBillID <> "" Then
            strSQL = "SELECT top 1 BILLD_FILE,TBILL_DATA.BILLD_ID, TBILL_DATA.BILLD_BILL_ID, TBILL_DATA.BILLD_XML, TBILL_DATA.BILLD_FORMV_ID," _
                & "TFORM_VERSION.FORMV_XSL,FORMV_FORM_ID, TFORM_VERSION.FORMV_PRINT, TBILL_DATA.BILLD_CREATE_USER, TBILL_DATA.BILLDL_LAST_DATETIME,FORMV_PRINT" _
                & " FROM TFORM_VERSION RIGHT OUTER JOIN TBILL_DATA ON TFORM_VERSION.FORMV_ID = TBILL_DATA.BILLD_FORMV_ID" _
                & " where BILLD_BILL_ID='" & Replace(mBillID, "'", "''") & "' ORDER BY TBILL_DATA.BILLD_ORDER DESC"
        Else
            ' This variant also joins TFORM to add FORM_NAME, which the mBillID variant lacks.
            strSQL = "SELECT top 1 BILLD_FILE,TBILL_DATA.BILLD_ID, TBILL_DATA.BILLD_BILL_ID, TBILL_DATA.BILLD_XML, TBILL_DATA.BILLD_FORMV_ID," _
                         & "TFORM_VERSION.FORMV_XSL,FORMV_FORM_ID, TFORM_VERSION.FORMV_PRINT, TBILL_DATA.BILLD_CREATE_USER, TBILL_DATA.BILLDL_LAST_DATETIME,FORMV_PRINT,FORM_NAME " _
                         & " FROM TFORM_VERSION LEFT OUTER JOIN TFORM ON TFORM_VERSION.FORMV_FORM_ID = TFORM.FORM_ID RIGHT OUTER JOIN TBILL_DATA ON TFORM_VERSION.FORMV_ID =  TBILL_DATA.BILLD_FORMV_ID" _
                         & " where BILLD_BILL_ID in (select bill_id from tbill where bill_no='" & Replace(mBillNo, "'", "''") & "') ORDER BY TBILL_DATA.BILLD_ORDER DESC"
        End If

        Dim DatabaseBackDo As New DatabaseBackDo
        DatabaseBackDo.mType = "getExcelAudit"
        DatabaseBackDo.mForm = Me
        DatabaseBackDo.mSql = strSQL
        ' DatabaseBackDo receives this form and the type tag, so the result is handled outside
        ' this method.
        DatabaseBackDo.startRunBGSearch()
    End Sub
    ''' <summary>
    ''' Queries approval steps with a non-empty TASK_HEADSHIP, oldest last action first. It prefers
    ''' mBillID over mBillNo, and the columns are those show_TaskList reads.
    ''' </summary>
    Public Sub getExcelTaskList()
        Dim strSQL As String = ""
        If mBillID <> "" Then
            strSQL = "select TASK_STARTTIME,BILL_FLAG,TASK_HEADSHIP_NAME,USER_NAME,TASK_LAST_DATETIME,TASK_ACTION,TASK_RESULT from VTASK_RESULT_LIST where TASK_HEADSHIP<>'' and BILL_ID='" & Replace(mBillID, "'", "''") & "' order by TASK_LAST_DATETIME"
        Else
            strSQL = "select TASK_STARTTIME,BILL_FLAG,TASK_HEADSHIP_NAME,USER_NAME,TASK_LAST_DATETIME,TASK_ACTION,TASK_RESULT from VTASK_RESULT_LIST where TASK_HEADSHIP<>'' and BILL_NO='" & Replace(mBillNo, "'", "''") & "' order by TASK_LAST_DATETIME"
        End If

        Dim DatabaseBackDo As New DatabaseBackDo
        DatabaseBackDo.mType = "getExcelTaskList"
        DatabaseBackDo.mForm = Me
        DatabaseBackDo.mSql = strSQL
        DatabaseBackDo.startRunBGSearch()
    End Sub

    ''' <summary>
    ''' Writes each task row into the active-sheet cell whose address is in TASK_ACTION. A row with
    ''' an empty TASK_LAST_DATETIME is pending and gets blue in-progress text. Otherwise the cell
    ''' gets "name(result)" in red, for example "Li(同意)". A later row for the same cell overwrites
    ''' the value, but a hidden note is added only when the cell has none, so the first row's note
    ''' stays.
    ''' </summary>
    Public Sub show_TaskList(ByVal ds As DataSet)
        WorkbookView.GetLock()
        Try
            For Each dt As DataRow In ds.Tables(0).Rows
                If dt.Item("TASK_LAST_DATETIME").ToString = "" Then
                    Dim cell As SpreadsheetGear.IRange = WorkbookView.ActiveWorksheet.Cells(dt.Item("TASK_ACTION").ToString)
                    Dim cellFont As SpreadsheetGear.IFont = cell.Font
                    cell.Value = "进行中..."
                    cellFont.Name = "楷体"
                    cellFont.Size = 9
                    cellFont.Bold = True
                    cellFont.Color = System.Drawing.Color.Blue
                    ' Only the pending branch guards note creation separately. A failure there
                    ' skips the note and continues, while a failure in the completed branch ends
                    ' the whole loop through the outer Catch.
                    Try
                        If cell.Comment Is Nothing Then
                            Dim comment As SpreadsheetGear.IComment = cell.AddComment("提单时间：" & dt.Item("TASK_STARTTIME").ToString() & vbCrLf & dt.Item("TASK_HEADSHIP_NAME").ToString() & vbCrLf & "待审批中...")
                            comment.Visible = False
                            comment.Shape.TextFrame.Characters.Font.Bold = True
                            comment.Shape.TextFrame.Characters.Font.Color = System.Drawing.Color.Red
                        End If
                    Catch ex As Exception

                    End Try
                Else
                    Dim cell As SpreadsheetGear.IRange = WorkbookView.ActiveWorksheet.Cells(dt.Item("TASK_ACTION").ToString)
                    Dim cellFont As SpreadsheetGear.IFont = cell.Font
                    cell.Value = dt.Item("USER_NAME").ToString() & "(" & dt.Item("TASK_RESULT").ToString() & ")"
                    cellFont.Name = "楷体"
                    cellFont.Size = 9
                    cellFont.Bold = True
                    cellFont.Color = System.Drawing.Color.Red
                    Dim BILL_FLAG As String = ""
                    ' The bill-wide flag is compared upper-cased. CLOSE and NO each get their own
                    ' closing line, and any other value gets the in-progress line.
                    If dt.Item("BILL_FLAG").ToString.ToUpper = "CLOSE" Then
                        BILL_FLAG = vbCrLf & "单据完成"
                    ElseIf dt.Item("BILL_FLAG").ToString.ToUpper = "NO" Then
                        BILL_FLAG = vbCrLf & "单据驳回"
                    Else
                        BILL_FLAG = vbCrLf & "单据进行中..."
                    End If
                    If cell.Comment Is Nothing Then
                        Dim comment As SpreadsheetGear.IComment = cell.AddComment(dt.Item("TASK_HEADSHIP_NAME").ToString() & vbCrLf & dt.Item("TASK_RESULT").ToString() & vbCrLf & dt.Item("TASK_LAST_DATETIME").ToString() & BILL_FLAG)
                        comment.Visible = False
                        comment.Shape.TextFrame.Characters.Font.Bold = True
                        comment.Shape.TextFrame.Characters.Font.Color = System.Drawing.Color.Red
                    End If
                End If

            Next
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()
        End Try
        ' Runs after the lock is released, whether or not the rows were processed without error.
        Me.PictureBox2.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the first row of a getExcelAudit-shaped DataSet, stores the form version and form IDs,
    ''' and obtains the workbook file. It then keeps the XML and XSL and splits the sheet settings.
    ''' An empty DataSet shows a message instead, and every path returns "".
    ''' </summary>
    Public Function getBillDetail(ByVal ds As DataSet) As String
        Try
            Dim xml_data, xsl_data, billfile As String
            Dim dr As DataRow
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                xml_data = dr("BILLD_XML").ToString
                xsl_data = dr("FORMV_XSL").ToString
                billfile = dr("BILLD_FILE").ToString
                mFormVersionID = dr("BILLD_FORMV_ID").ToString
                mFormID = dr("FORMV_FORM_ID").ToString

                ' When G_DB_TYPE is 2, the file is downloaded in the background to G_StartPath
                ' plus billfile, after its directory is ensured. Otherwise it is located and
                ' opened right away.
                If G_DB_TYPE = 2 Then
                    ' Strings.Left up to the last backslash gives the folder without a trailing
                    ' separator, so "Excels\2\x.xls" gives "Excels\2". With no backslash,
                    ' LastIndexOf is -1 and Strings.Left throws, which ends in the Catch.
                    If IO.Directory.Exists(G_StartPath & Strings.Left(billfile, billfile.LastIndexOf("\"))) = False Then
                        IO.Directory.CreateDirectory(G_StartPath & Strings.Left(billfile, billfile.LastIndexOf("\")))
                    End If
                    Dim DatabaseBackDo As New DatabaseBackDo
                    DatabaseBackDo.mType = "downloadfile"
                    DatabaseBackDo.mForm = Me
                    DatabaseBackDo.mSql = G_StartPath & billfile
                    DatabaseBackDo.mTable = billfile
                    DatabaseBackDo.startRunBGSearch()
                Else
                    ' The location of "excels\" is found case-insensitively, but the text is cut
                    ' from the original. For example, "D:\a\Excels\b.xls" becomes sysParams(3) &
                    ' "Excels\b.xls". If "excels\" is absent, the requested length exceeds the
                    ' string, and Strings.Right returns all of billfile.
                    billfile = sysParams(3) & Strings.Right(billfile, billfile.Length - billfile.ToLower.IndexOf("excels\"))
                    billfile = getFileToLocal(billfile)
                    openExcelBill(billfile)
                End If


                m_Xml_Content = xml_data
                m_Xsl_Content = xsl_data
                ' The XSL text after the first "●" is split on "◆", one entry per sheet, and each
                ' entry splits on "▓" into "label：value" fields. Field 5 of entry 0 gives the
                ' table, and fields 9 and 11 of the active sheet's entry give the select and init
                ' values. A missing delimiter throws IndexOutOfRange, which is reported through
                ' ShowStandardError.
                mSheetConfig = m_Xsl_Content.Split("●")(1).Split("◆")
                m_Table = mSheetConfig(0).Split("▓")(5).Split("：")(1)
                mSelectValue = mSheetConfig(WorkbookView.ActiveSheet.Index).Split("▓")(9).Split("：")(1)
                mIniDataValue = mSheetConfig(WorkbookView.ActiveSheet.Index).Split("▓")(11).Split("：")(1)
            Else
                MsgBox("打开出错，没有发现单据XmlData数据，请驳回此单据，也可以是提单人自行删除此单据后重新提交！", MsgBoxStyle.Information, "系统提示")
            End If

        Catch ex As Exception
            ShowStandardError(ex, "getBillDetail")
        End Try
        Return ""
    End Function

End Class
