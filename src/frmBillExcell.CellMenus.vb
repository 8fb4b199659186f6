' Runs the cell context menus, toolbar buttons and version history of a docked form that shows a
' bill as a SpreadsheetGear workbook. Two strings, mSelectValue and mIniDataValue, hold per-cell
' settings as "cell;value|" entries, and the handlers keep them in step with placeholder values
' written into the cells. Every worksheet read or write sits between WorkbookView.GetLock and
' ReleaseLock, with the release in a Finally. Version history loads in the background: a Timer1
' tick calls getTBILL_DATA, which queues a DatabaseBackDo search. setTBILL_DATA takes a DataSet
' with that query's columns and builds a dropdown, and picking an entry opens another
' frmBillExcell in "file" mode that loads the snapshot through getExcelFile.
Imports SpreadsheetGear
Imports System.Windows.Forms
Imports System.IO
Imports System.Data
Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    '模板文件
    '模板顶头数据
    '单据编号
    '类型
    '可选择取值的单元格
    '修改变量

    Friend WithEvents ToolStripDropDownButtonMod As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Its Tick handler disables it before doing anything else, so each time it is enabled it
    ''' starts exactly one history load.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    ''' <summary>
    ''' Removes the selectable-value setting for the cell named in TextBoxSingle and blanks that
    ''' cell. If no entry starts with that address, nothing changes.
    ''' </summary>
    Private Sub DelToolStripMenuItem_Click(ByVal sender1 As System.Object, ByVal e1 As System.EventArgs) Handles DelToolStripMenuItem.Click
        Try

            ' mSelectValue holds entries of the form "cell;...|". An entry matches when it
            ' starts with the cell address followed by ";". Only the first match is removed, together
            ' with its "|".
            For Each strvalue As String In mSelectValue.Split("|")
                If strvalue.StartsWith(Me.TextBoxSingle.Text & ";") Then
                    ' The leading "|" lets the first entry match the same "|entry|" pattern as the
                    ' rest. For example, "B2;x|C3;y|" with strvalue "B2;x" becomes "|B2;x|C3;y|",
                    ' then "|C3;y|", then "C3;y|" after Substring(1). Entries identical to
                    ' strvalue are all replaced.
                    mSelectValue = ("|" & mSelectValue).Replace("|" & strvalue & "|", "|").Substring(1)
                    WorkbookView.GetLock()
                    Try
                        ' A failed write is ignored here, so the lock is still released and the
                        ' entry stays removed.
                        WorkbookView.ActiveWorksheet.Cells(Me.TextBoxSingle.Text).Value = ""
                    Catch ex As Exception
                    Finally
                        WorkbookView.ReleaseLock()
                    End Try
                    ' The loop walks the array split from the old string, so it stops after the
                    ' first edit rather than matching against stale entries.
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When the caption is "模板配置", this only shows the right panel. Otherwise the first click with
    ''' the panel hidden switches the form into template design. It hides the editing buttons, shows
    ''' the save buttons and the design-only menus, sets mType to "design" and mBooMidify to True,
    ''' and loads the audit steps and template data.
    ''' </summary>
    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Try
            If Me.ToolStripButton9.Text = "模板配置" Then
                '改变为配置状态
                Me.SplitterRight.Visible = True
                Me.PanelRight.Visible = True
            Else
                If Me.PanelRight.Visible = False Then
                    ' Disabling the button makes the design switch happen once per form, so
                    ' getAuditList below never appends the same audit rows twice.
                    Me.ToolStripButton9.Enabled = False
                    Me.ToolStripButtonModify.Visible = False
                    Me.ToolStripSeparator4.Visible = False
                    Me.ToolStripButton7.Visible = False
                    Me.ToolStripSeparator5.Visible = False
                    Me.ToolStripButton5.Visible = False
                    Me.ToolStripSeparator7.Visible = False
                    Me.ToolStripSeparator9.Visible = False
                    Me.SplitterRight.Visible = True
                    Me.PanelRight.Visible = True
                    ' The sheet list is built first because the selection handler below reads
                    ' ComboBoxSheeet. Its Tag is cleared before the handler is called with Nothing
                    ' arguments, and the call is skipped when the list is empty.
                    iniMulSheet()

                    Me.ComboBoxSheeet.Tag = ""
                    If Me.ComboBoxSheeet.Items.Count > 0 Then
                        ComboBoxSheeet_SelectedIndexChanged(Nothing, Nothing)
                    End If
                    Me.LinkLabel3.Enabled = True
                    Me.LinkLabel10.Enabled = True
                    Me.ToolStripButton2.Visible = True
                    Me.ToolStripButton2.Enabled = True
                    Me.ToolStripButton2.Text = "保存修改"
                    Me.ToolStripSeparator1.Visible = True
                    Me.ToolStripButton3.Visible = True
                    Me.ToolStripButton3.Enabled = True
                    Me.LinkLabel14.Enabled = True
                    Me.LinkLabel14.Text = "    保存修改"
                    Me.LinkLabel13.Enabled = True
                    Me.mType = "design"
                    getAuditList()
                    Me.CondifgToolStripMenuItem.Visible = True
                    Me.DelToolStripMenuItem.Visible = True
                    mBooMidify = True
                    getTemplateExcelDs()
                    Me.SelToolStripMenuItem.Visible = True
                    Me.ProcessToolStripMenuItem.Visible = True
                    Me.InidataToolStripMenuItem.Visible = True
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub
    '获取单据设置的审核岗位
    Private Sub getAuditList()
        ' Fills DVAudit with one row per TFREE_TASK child of //XmlData/SaveTable in m_Xml_Content.
        ' Column 0 holds the step number, column 1 the post's "desc" attribute with the post's
        ' inner text in the cell Tag, column 2 the type, and column 3 the condition. Other element
        ' names are skipped and do not advance the step, so two TFREE_TASK nodes with other nodes
        ' between them give steps "1" and "2". If SaveTable is missing, or a post has no "desc"
        ' attribute, the exception ends the load and keeps any rows already added.
        Try
            Dim xmlDocCtrolData As Xml.XmlDocument = New Xml.XmlDocument

            xmlDocCtrolData.LoadXml(Me.m_Xml_Content)
            Dim xmlnodelistTask As Xml.XmlNode = xmlDocCtrolData.SelectSingleNode("//XmlData/SaveTable")
            Dim tempStep As Integer = 1
            For Each xmlNodeItem As Xml.XmlNode In xmlnodelistTask.ChildNodes
                If xmlNodeItem.LocalName.ToUpper() = "TFREE_TASK" Then
                    ' The row is added before its children are read because every Case below
                    ' writes to the last row, RowCount - 1.
                    Me.DVAudit.Rows.Add(tempStep.ToString, "", "", "")
                    tempStep = tempStep + 1
                    For Each xmlnodeAudit As Xml.XmlNode In xmlNodeItem.ChildNodes
                        Select Case xmlnodeAudit.LocalName.ToUpper
                            Case "FREET_HEADSHIP"
                                Me.DVAudit.Rows(Me.DVAudit.RowCount - 1).Cells(1).Value = xmlnodeAudit.Attributes("desc").Value
                                Me.DVAudit.Rows(Me.DVAudit.RowCount - 1).Cells(1).Tag = xmlnodeAudit.InnerText
                            Case "FREET_STATUS"

                            Case "FREET_TYPE"
                                Me.DVAudit.Rows(Me.DVAudit.RowCount - 1).Cells(2).Value = xmlnodeAudit.InnerText
                            Case "FREET_TASK_TYPE"

                            Case "FREET_CONDITION"
                                Me.DVAudit.Rows(Me.DVAudit.RowCount - 1).Cells(3).Value = xmlnodeAudit.InnerText
                            Case "FREET_FLAG"

                            Case "FREET_COMMENTS"

                            Case "FREET_AUDIT_DATE"

                            Case "FREET_AUDIT_USER"


                        End Select

                    Next
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If Me.CheckBox1.Checked Then
            ' The Tag mirrors the check state as the string "1" or "0" so that other code can read
            ' it as text.
            CheckBox1.Tag = "1"
        Else
            CheckBox1.Tag = "0"
        End If
    End Sub

    ''' <summary>
    ''' Saves only the active worksheet, in the Excel 97-2003 format (Excel8), to a path chosen by
    ''' the user.
    ''' </summary>
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        Dim sfiledialog As New SaveFileDialog
        sfiledialog.RestoreDirectory = True
        sfiledialog.Filter = "Excel文件 (*.xls)|*.xls"
        sfiledialog.ShowDialog(Me)
        ' The program's paths are written with "\"; a dialog under Mono gives "/".
        Dim sFile As String = sfiledialog.FileName.Replace("/", "\")
        ' A cancelled dialog leaves FileName empty, and an empty name has no "\", so the method
        ' returns without saving.
        If sFile.IndexOf("\") = -1 Then
            Exit Sub
        End If

        Me.WorkbookView.GetLock()
        Try
            Me.WorkbookView.ActiveWorksheet.SaveAs(sFile, FileFormat.Excel8)

        Finally
            Me.WorkbookView.ReleaseLock()

        End Try
    End Sub
    ''' <summary>
    ''' Queues a background search for every stored file of this bill in BILLD_ORDER order. The LEFT
    ''' OUTER JOIN keeps rows whose creating user is not in TUSER, and single quotes in mBillID are
    ''' doubled so the ID stays inside its SQL literal.
    ''' </summary>
    Private Sub getTBILL_DATA()

        Dim doMain As DatabaseBackDo = New DatabaseBackDo
        doMain.mSql = "SELECT BILLD_FILE,BILLD_ID, BILLD_CREATE_DATE, USER_NAME,BILLD_TASK_ID FROM TBILL_DATA LEFT OUTER JOIN TUSER ON TBILL_DATA.BILLD_CREATE_USER = TUSER.USER_ID where BILLD_BILL_ID='" & Replace(mBillID, "'", "''") & "' order by  BILLD_ORDER"
        doMain.mType = "getTBILL_DATA_EXCEL"
        doMain.mForm = Me
        doMain.startRunBGSearch()
    End Sub
    ''' <summary>
    ''' Builds the version dropdown only when there are at least two rows, so a bill with one stored
    ''' file shows no history button. The first row is labelled as the original fill (image 0), the
    ''' last as the file in current use (image 2), and each row between as an edit (image 1). With
    ''' three rows, index 0 is the fill, 1 an edit and 2 the current file. Each item's Tag holds
    ''' BILLD_FILE for the snapshot handler.
    ''' </summary>
    Public Sub setTBILL_DATA(ByVal ds As DataSet)

        Try

            If ds.Tables(0).Rows.Count > 1 Then
                Dim rowIndex As Integer = 0
                For Each dataItem As DataRow In ds.Tables(0).Rows
                    If rowIndex = 0 Then
                        Me.ToolStripDropDownButtonMod.DropDownItems.Add(dataItem("USER_NAME").ToString & " 于 " & dataItem("BILLD_CREATE_DATE").ToString & " 填单")

                        Me.ToolStripDropDownButtonMod.DropDownItems(Me.ToolStripDropDownButtonMod.DropDownItems.Count - 1).Tag = dataItem("BILLD_FILE").ToString
                        Me.ToolStripDropDownButtonMod.DropDownItems(Me.ToolStripDropDownButtonMod.DropDownItems.Count - 1).Image = Me.ImageList1.Images(0)
                    ElseIf rowIndex = ds.Tables(0).Rows.Count - 1 Then
                        Me.ToolStripDropDownButtonMod.DropDownItems.Add(dataItem("USER_NAME").ToString & " 于 " & dataItem("BILLD_CREATE_DATE").ToString & " 修改 当前使用 (修改说明:" & dataItem("BILLD_TASK_ID").ToString & ")")
                        Me.ToolStripDropDownButtonMod.DropDownItems(Me.ToolStripDropDownButtonMod.DropDownItems.Count - 1).Tag = dataItem("BILLD_FILE").ToString
                        Me.ToolStripDropDownButtonMod.DropDownItems(Me.ToolStripDropDownButtonMod.DropDownItems.Count - 1).Image = Me.ImageList1.Images(2)
                    Else
                        Me.ToolStripDropDownButtonMod.DropDownItems.Add(dataItem("USER_NAME").ToString & " 于 " & dataItem("BILLD_CREATE_DATE").ToString & " 修改 (修改说明:" & dataItem("BILLD_TASK_ID").ToString & ")")
                        Me.ToolStripDropDownButtonMod.DropDownItems(Me.ToolStripDropDownButtonMod.DropDownItems.Count - 1).Tag = dataItem("BILLD_FILE").ToString
                        Me.ToolStripDropDownButtonMod.DropDownItems(Me.ToolStripDropDownButtonMod.DropDownItems.Count - 1).Image = Me.ImageList1.Images(1)
                    End If
                    rowIndex = rowIndex + 1
                Next
                Me.ToolStripDropDownButtonMod.Visible = True

                ' Focus moves to the toolbar once the dropdown has been made visible.
                Me.ToolStrip1.Focus()
            End If

        Catch ex As Exception

        End Try

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Timer1.Enabled = False
        getTBILL_DATA()
    End Sub
    Public Sub getExcelFile(ByVal sFile As String)
        ' Without the web service (G_DB_TYPE <> 2) BILLD_FILE is the file's full path under the
        ' account set's Excels folder, read as getBillDetail reads it.
        If G_DB_TYPE <> 2 Then
            ' Keeps the part of sFile from "excels\" onward, found without regard to case, and
            ' puts sysParams(3) in front of it. For "D:\data\Excels\a\b.xls", IndexOf gives 8 and
            ' Right(22 - 8) gives "Excels\a\b.xls". With no "excels\" in the path, IndexOf is -1
            ' and Right returns the whole string.
            openExcelBill(getFileToLocal(sysParams(3) & Strings.Right(sFile, sFile.Length - sFile.ToLower.IndexOf("excels\"))))
            Exit Sub
        End If

        ' In web-service mode the local folder mirrors the file's relative folder under
        ' G_StartPath and is created before the download so the file has a place to land.
        If Not Directory.Exists(G_StartPath & Strings.Left(sFile, sFile.LastIndexOf("\"))) Then

            Directory.CreateDirectory(G_StartPath & Strings.Left(sFile, sFile.LastIndexOf("\")))

        End If
        Dim doMain As DatabaseBackDo = New DatabaseBackDo
        doMain.mType = "downloadfile"
        doMain.mForm = Me
        ' For "downloadfile", mSql carries the local target path and mTable the relative name of
        ' the file on the server.
        doMain.mSql = G_StartPath & sFile
        doMain.mTable = sFile

        doMain.startRunBGSearch()
    End Sub

    Private Sub ToolStripDropDownButtonMod_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStripDropDownButtonMod.DropDownItemClicked
        Try
            Dim fFound As Form = Nothing
            ' Snapshot windows are found by title, "文件快照：" plus the item text, so choosing the
            ' same version again brings the open window forward instead of opening a second one.
            If Not G_Main.boo_ShowFormTure("文件快照：" & e.ClickedItem.Text, fFound) Then
                Dim mFrm As New frmBillExcell
                mFrm.Text = "文件快照：" & e.ClickedItem.Text
                mFrm.TabText = e.ClickedItem.Text
                mFrm.mExcelFile = e.ClickedItem.Tag.ToString
                mFrm.ToolStripButtonModify.Visible = False
                mFrm.ToolStripSeparator7.Visible = False
                ' File mode, together with the hidden modify button and separator, shows the
                ' snapshot as a read-only view. The item's Tag, the BILLD_FILE value, is passed
                ' both as mExcelFile and to getExcelFile.
                mFrm.mType = "file"
                mFrm.Show(G_Main.DockPanel)
                mFrm.getExcelFile(e.ClickedItem.Tag.ToString)
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked

    End Sub

    ''' <summary>
    ''' Shared by four menu items. It writes the item's caption, wrapped in "$", into the cell named
    ''' in TextBoxSel. For cell "C5" and caption "X" it writes "$X$" and appends "C5;X|" to
    ''' mIniDataValue. A cell that already has an entry gets the new placeholder, but its recorded
    ''' entry keeps the old caption.
    ''' </summary>
    Private Sub TDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TDToolStripMenuItem.Click, MBLXToolStripMenuItem.Click, TDRQToolStripMenuItem.Click, BMToolStripMenuItem.Click
        Me.WorkbookView.GetLock()
        Try
            Dim sMenu As ToolStripMenuItem = sender
            Me.WorkbookView.ActiveWorksheet.Cells(Me.TextBoxSel.Text).Value = "$" & sMenu.Text & "$"
            ' The "|" prefix gives the first entry a leading separator, so "C5;" cannot match
            ' inside an entry such as "AC5;".
            If ("|" & Me.mIniDataValue).IndexOf("|" & Me.TextBoxSel.Text & ";") = -1 Then
                Me.mIniDataValue = Me.mIniDataValue & Me.TextBoxSel.Text & ";" & sMenu.Text & "|"
            End If
        Catch ex As Exception

        Finally
            Me.WorkbookView.ReleaseLock()

        End Try
    End Sub

    ''' <summary>
    ''' Undoes an initial-data setting the same way DelToolStripMenuItem_Click undoes a selectable
    ''' value. It looks up the address in TextBoxSingle, drops the first matching "cell;..." entry
    ''' from mIniDataValue and blanks the cell.
    ''' </summary>
    Private Sub ClearToolStripMenuItem_Click(ByVal sender1 As System.Object, ByVal e1 As System.EventArgs) Handles ClearToolStripMenuItem.Click
        Try

            For Each strvalue As String In mIniDataValue.Split("|")
                If strvalue.StartsWith(Me.TextBoxSingle.Text & ";") Then
                    mIniDataValue = ("|" & mIniDataValue).Replace("|" & strvalue & "|", "|").Substring(1)
                    WorkbookView.GetLock()
                    Try
                        WorkbookView.ActiveWorksheet.Cells(Me.TextBoxSingle.Text).Value = ""
                    Catch ex As Exception
                    Finally
                        WorkbookView.ReleaseLock()
                    End Try
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick approval posts in frmReAudit (mode "2"). For a non-empty pick it appends
    ''' a DVAudit row and writes "$names$" into the result cell named by TextBoxResult.Text. An
    ''' empty pick blanks that cell and removes the first audit row whose column 3 holds that
    ''' address. A cancelled dialog (mBooOK False) changes nothing.
    ''' </summary>
    Private Sub ProcessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProcessToolStripMenuItem.Click
        Try
            Dim fFrm As New frmReAudit
            fFrm.CheckBoxLoanPay.Visible = False
            fFrm.Text = "选择审批岗位"
            fFrm.ComboBoxKindName.Enabled = False
            fFrm.ComboBoxKindValue.Enabled = False
            fFrm.mType = "2"
            fFrm.ShowDialog()
            Dim sHSName As String = ""

            If fFrm.mBooOK Then
                If fFrm.ChooseNode.Trim <> "" Then

                    Dim sHSValue As String = ""

                    ' Each non-blank ID is wrapped in its own pair of "▓" marks, so "▓a▓b" becomes
                    ' "▓a▓▓b▓". Names are joined with a trailing comma, so "X▓Y" gives "X,Y,".
                    For Each strTemp As String In fFrm.ChooseNode.Split("▓")
                        If strTemp.Trim <> "" Then
                            sHSValue = sHSValue & "▓" & strTemp & "▓"
                        End If
                    Next
                    For Each strTemp As String In fFrm.ChooseNodeName.Split("▓")
                        If strTemp.Trim <> "" Then
                            sHSName = sHSName & strTemp & ","
                        End If
                    Next
                    Me.TextBoxHS.Tag = sHSValue
                    Me.TextBoxHS.Text = sHSName

                    Dim sType As String
                    Dim sbz As String = ""
                    ' ChooseType holds two flags separated by "|". "1|0" sets Tag "Y" and the note
                    ' "(可修改单据)". "1|1" gives "(可修改单据,可增删附件)". A first flag other than "1" sets Tag
                    ' "N".
                    If fFrm.ChooseType.Split("|")(0) = "1" Then
                        sbz = "可修改单据"
                        Me.TextBoxResult.Tag = "Y"
                    Else
                        Me.TextBoxResult.Tag = "N"
                    End If

                    If fFrm.ChooseType.Split("|")(1) = "1" Then
                        If sbz <> "" Then
                            sbz = sbz & ",可增删附件"
                        Else
                            sbz = sbz & "可增删附件"
                        End If
                    End If
                    If sbz <> "" Then
                        sbz = "(" & sbz & ")"
                    End If
                    sType = sbz
                    Dim sHsType As String = fFrm.ChooseType
                    ' The step number is one past the current row count. The Y/N flag goes in
                    ' column 2, and the result cell's address goes in column 3, which is the
                    ' column the removal below matches on.
                    Me.DVAudit.Rows.Add((Me.DVAudit.RowCount + 1).ToString, Me.TextBoxHS.Text.Trim, Me.TextBoxResult.Tag.ToString, Me.TextBoxResult.Text.Trim)
                    Me.DVAudit.Rows(Me.DVAudit.RowCount - 1).Cells(1).Tag = Me.TextBoxHS.Tag.ToString

                End If


                Me.WorkbookView.GetLock()
                Try
                    If fFrm.ChooseNode.Trim <> "" Then
                        Me.WorkbookView.ActiveWorksheet.Cells(Me.TextBoxResult.Text).Value = "$" & sHSName & "$"
                    Else
                        Me.WorkbookView.ActiveWorksheet.Cells(Me.TextBoxResult.Text).Value = ""
                        For i As Integer = 0 To Me.DVAudit.RowCount - 1
                            If Me.DVAudit.Rows(i).Cells(3).Value.ToString = Me.TextBoxResult.Text Then
                                Me.DVAudit.Rows.RemoveAt(i)
                                Exit For
                            End If
                        Next
                    End If

                Catch ex As Exception

                Finally
                    WorkbookView.ReleaseLock()

                End Try
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stores the bill number and, when mBillNoQY names a cell, writes the number there. An empty
    ''' mBillNoQY leaves the workbook untouched.
    ''' </summary>
    Public Sub setBillNo(ByVal sNo As String)
        Try
            Me.mBillNo = sNo
            If Me.mBillNoQY <> "" Then
                Me.WorkbookView.GetLock()
                Try
                    Me.WorkbookView.ActiveWorksheet.Cells(Me.mBillNoQY).Value = Me.mBillNo

                Catch ex As Exception
                Finally
                    WorkbookView.ReleaseLock()

                End Try
            End If


        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel13_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel13.LinkClicked
        ' Both link labels forward to the toolbar handlers with Nothing for sender and e, so those
        ' handlers must not rely on their arguments.
        ToolStripButton3_Click(Nothing, Nothing)
    End Sub

    Private Sub LinkLabel14_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel14.LinkClicked
        ToolStripButton2_Click(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Moves the selection in the active worksheet to A1 while holding the view lock.
    ''' </summary>
    Private Sub selectA1()
        Me.WorkbookView.GetLock()
        Try

            With Me.WorkbookView.ActiveWorksheet
                Dim rnRange As IRange = .Cells("A1")
                rnRange.Select()
            End With
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Has no Handles clause, so it only runs if it is wired to an event elsewhere.
        AddValidationListLinked(Me.WorkbookView)
    End Sub


    ''' <summary>
    ''' Stores a list of dropdown values in the first empty column from AA to AZ in row 1, then adds
    ''' a list validation pointing at those cells to the cell named in TextBoxSingle.
    ''' </summary>
    Private Sub ComdataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComdataToolStripMenuItem.Click

        Dim oFrmCFG As frmValues
        Dim sCheckValues As String = ""
        Dim sCount As Integer = 0
        Dim booHasFind As Boolean = False
        Dim sInputCFG As String = "AA|AB|AC|AD|AE|AF|AG|AH|AI|AJ|AK|AL|AM|AN|AO|AP|AQ|AR|AS|AT|AU|AV|AW|AX|AY|AZ|"

        Me.WorkbookView.GetLock()
        Try
            Try
                ' Reading an empty cell's Value gives Nothing, so ToString throws and sCheckValues
                ' stays "". That empty string is what ends the scan. With AA1 and AB1 filled, the
                ' reads end at AC1 with sCount 3, and sCount - 1 = 2 selects "AC". If AA1 is empty
                ' the loop never runs and AA is used.
                sCheckValues = Me.WorkbookView.ActiveWorksheet.Cells(sInputCFG.Split("|")(sCount) & "1").Value.ToString
            Catch ex As Exception

            End Try
            sCount = sCount + 1

            While sCheckValues <> ""
                Try
                    sCheckValues = ""
                    sCheckValues = Me.WorkbookView.ActiveWorksheet.Cells(sInputCFG.Split("|")(sCount) & "1").Value.ToString
                    booHasFind = True
                Catch ex As Exception

                End Try
                sCount = sCount + 1
            End While
        Catch ex As Exception

        Finally
            Me.WorkbookView.ReleaseLock()
        End Try

        oFrmCFG = New frmValues
        oFrmCFG.Text = "下拉值配置,每行一个"
        oFrmCFG.ShowDialog()
        If oFrmCFG.mBooOK And oFrmCFG.TextBox1.Text.Trim <> "" Then
            Me.WorkbookView.GetLock()
            Try
                ' Each line of the dialog becomes one cell, written as a Formula, starting at row
                ' 1 of the chosen column. Three lines in column AC fill AC1:AC3, and the
                ' validation formula becomes "=AC1:AC3".
                Dim sArrModules() As String = oFrmCFG.TextBox1.Text.Split(vbLf)

                Dim rngData As IRange = Me.WorkbookView.ActiveWorksheet.Cells(sInputCFG.Split("|")(sCount - 1) & "1:" & sInputCFG.Split("|")(sCount - 1) & sArrModules.Length.ToString)

                Dim iTmp As Integer = 0
                For Each sValueTmp As String In sArrModules
                    rngData(iTmp, 0).Formula = sValueTmp
                    iTmp = iTmp + 1
                Next

                Dim rngNew As IRange = Me.WorkbookView.ActiveWorksheet.Cells(Me.TextBoxSingle.Text)
                ' The Information alert style lets a value outside the list be entered after a
                ' notice, rather than blocking it. The cell is then selected so the new dropdown
                ' is visible.
                rngNew.Validation.Add(ValidationType.List, ValidationAlertStyle.Information, ValidationOperator.Default, "=" & sInputCFG.Split("|")(sCount - 1) & "1:" & sInputCFG.Split("|")(sCount - 1) & sArrModules.Length.ToString, Nothing)
                rngNew.Select()
            Catch ex As Exception

            Finally
                WorkbookView.ReleaseLock()
            End Try
        End If
    End Sub
    '增加一个工作表
    Private Function SetNewWorksheet(ByRef WorkbookView As SpreadsheetGear.Windows.Forms.WorkbookView) As String

        Dim sReturn As String = ""
        With WorkbookView
            .GetLock()
            Try


                Dim tempIndex As Integer = WorkbookView.ActiveSheet.Index
                With .ActiveWorkbook
                    Dim sheets As IWorksheets = .Worksheets
                    If sheets("system_ass_data") Is Nothing Then
                        sheets.Add()
                        ' The new sheet is named at the last index, so the code relies on Add
                        ' appending it at the end of the collection.
                        sheets(.Worksheets.Count - 1).Name = "system_ass_data"
                        sReturn = "system_ass_data"
                        ' VeryHidden keeps the sheet out of Excel's Unhide list, so only code can
                        ' show it again.
                        sheets(.Worksheets.Count - 1).Visible = SheetVisibility.VeryHidden

                    End If

                End With
            Finally
                .ReleaseLock()
            End Try
        End With
        Return sReturn

    End Function

End Class
