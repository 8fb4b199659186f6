' Saves and restores a per-sheet import configuration and uses it to copy spreadsheet cells into a
' database table. saveSheetConfig packs the form's controls into one "▓"-separated string of
' "label：value" fields and stores it in mSheetConfig under the selected sheet index.
' getSheetConfig splits the same layout back into the controls. ExcelData2DB takes several such
' strings joined by "◆", picks the one for a sheet, reads fixed cells and repeated rows, adds
' system fields, and passes the rows to AppDB.AddNew. The remaining handlers fill configuration
' boxes from the selected range, write dialog results into cells, and record them in mSelectValue,
' which is saved as the 数据选取 field.
Imports DBBase

Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    ''' <summary>
    ''' Bill type that ExcelData2DB writes into 单据类型_系统 on every imported row.
    ''' </summary>
    Public mBillType As String

    '把Excel数据插入到数据库公用函数，iSheet 第几个sheet
    Private Function ExcelData2DB(ByVal sConfig As String, ByVal iSheet As Integer, ByVal sBill_ID As String, ByVal sBill_NO As String) As String
        Dim ret As String = ""
        Try
            '获取数据字符
            Dim arrTemp() As String = Split(sConfig, "◆")
            Dim strConfig() As String = Nothing
            For Each sItem In arrTemp
                If sItem.Trim <> "" Then
                    strConfig = Split(sItem, "▓")
                    ' When no item matches, strConfig keeps the last non-blank item. If every item
                    ' is blank it stays Nothing, and the Try below ends with an empty result.
                    ' Field 0 is "工作表：<index>:<name>"; the index picks the sheet's config.
                    If Split(Split(strConfig(0), "：")(1), ":")(0) = iSheet.ToString Then Exit For
                End If
            Next

            Try
                Dim arrRow() As String = Split(strConfig(2), "：")
                Dim iStart As Integer = 0
                Try
                    ' 开始行 gives the first sheet row of the repeated area. If the field is missing
                    ' or its text is not a number, the conversion fails and iStart stays 0.
                    iStart = Split(strConfig(3), "：")(1)
                Catch ex As Exception

                End Try
                ' saveSheetConfig stores the name with the "客户化_" prefix, so this is the full
                ' table name.
                Dim tableName As String = Split(strConfig(5), "：")(1)
                ' Entries are separated by "|" and attributes by ";": kind (独立 or 重复), target
                ' column name, cell address or column reference, and value type (数字 or 日期).
                Dim arrColAttr() As String = Split(Split(strConfig(6), "：")(1), "|")
                ' The lock is held across the whole read loop and is released in the Finally of
                ' the enclosing Try.
                WorkbookView.GetLock()

                ' The first table of this DataSet is used to create each row and to collect the
                ' rows that AddNew saves.
                Dim ds As DataSet = AppDB.GetStruct(sysParams, tableName, "", Nothing)
                Try
                    ' Every cell read below goes through ActiveWorksheet, so the requested sheet
                    ' must be made active first.
                    If WorkbookView.ActiveWorksheet.Index <> iSheet Then
                        Dim book As SpreadsheetGear.IWorkbook = WorkbookView.ActiveWorkbook
                        Dim sheets As SpreadsheetGear.IWorksheets = book.Worksheets
                        WorkbookView.ActiveWorksheet = sheets(iSheet)
                    End If
                    Dim tag As String = ""
                    Dim iRow As Integer = 0
                    ' tag controls the loop. "" builds another row. "over" stops without adding
                    ' the current row. "close" adds the current row and then stops (see the end of
                    ' the loop body). 独立 values are read again for every row, so each repeated row
                    ' carries the same fixed-cell values.
                    Do While tag = ""
                        Dim drRecord As DataRow = ds.Tables(0).NewRow
                        Dim strCellValue As String
                        Dim iCol As Integer = 0

                        For Each sColAttr As String In arrColAttr
                            ' Entries without ";", such as the empty piece after a trailing "|",
                            ' end a sheet that has no 重复 entries, so that sheet yields exactly one
                            ' row.
                            If sColAttr.IndexOf(";") > -1 Then
                                Dim itemAttr() As String = Split(sColAttr, ";")
                                strCellValue = ""
                                Select Case itemAttr(0)
                                    Case "独立"
                                        Try
                                            ' Any failure reading the cell, such as a blank cell
                                            ' with no value, leaves strCellValue empty.
                                            strCellValue = WorkbookView.ActiveWorksheet.Cells(itemAttr(2)).Value.ToString.Trim
                                        Catch ex As Exception

                                        End Try
                                        ' For 数字, a blank or non-numeric cell becomes "0". For 日期,
                                        ' date text is reformatted to yyyy-MM-dd. A number is
                                        ' treated as an OLE date serial after Int32 rounding (2
                                        ' gives 1900-01-01). Anything else, including blank,
                                        ' becomes today's date.
                                        Select Case itemAttr(3)
                                            Case "数字"
                                                If Not IsNumeric(strCellValue) Then strCellValue = "0"
                                            Case "日期"

                                                Try
                                                    If Not IsDate(strCellValue) Then

                                                        If strCellValue.Trim <> "" And IsNumeric(strCellValue) Then
                                                            Dim vDDate As Date = DateTime.FromOADate(Convert.ToInt32(strCellValue))

                                                            Dim str As String = vDDate.ToString("d")
                                                            strCellValue = Format(CDate(str), "yyyy-MM-dd")
                                                        Else
                                                            strCellValue = Format(Now, "yyyy-MM-dd")
                                                        End If

                                                    Else
                                                        strCellValue = Format(CDate(strCellValue), "yyyy-MM-dd")
                                                    End If
                                                Catch ex As Exception
                                                    '取excel单元格值失败 忽略此单元格
                                                End Try

                                        End Select
                                        ' A column name that the table does not have throws here.
                                        ' The error is rethrown below and the sheet is reported
                                        ' instead of saved.
                                        drRecord(itemAttr(1)) = strCellValue
                                    Case "重复"
                                        Try
                                            ' The address is the column text from getQyZm followed
                                            ' by iStart + iRow. With iStart 3, the third data row
                                            ' (iRow 2) reads sheet row 5.
                                            strCellValue = WorkbookView.ActiveWorksheet.Cells(getQyZm(itemAttr(2)) & (iStart + iRow).ToString).Value.ToString.Trim
                                        Catch ex As Exception

                                        End Try

                                        ' iCol counts only 重复 entries, so the first 重复 column
                                        ' alone decides the end. With rows 3 and 4 filled and row
                                        ' 5 blank in that column, two rows are added.
                                        If iCol = 0 And strCellValue = "" Then
                                            tag = "over"
                                            Exit For
                                        Else
                                            Select Case itemAttr(3)
                                                Case "数字"
                                                    If Not IsNumeric(strCellValue) Then strCellValue = "0"
                                                Case "日期"

                                                    Try
                                                        If Not IsDate(strCellValue) Then

                                                            If strCellValue.Trim <> "" And IsNumeric(strCellValue) Then
                                                                Dim vDDate As Date = DateTime.FromOADate(Convert.ToInt32(strCellValue))

                                                                Dim str As String = vDDate.ToString("d")
                                                                strCellValue = Format(CDate(str), "yyyy-MM-dd")
                                                            Else
                                                                strCellValue = Format(Now, "yyyy-MM-dd")

                                                            End If

                                                        Else

                                                            strCellValue = Format(CDate(strCellValue), "yyyy-MM-dd")
                                                        End If

                                                    Catch ex As Exception
                                                        '取excel单元格值失败 忽略此单元格
                                                    End Try

                                            End Select
                                            drRecord(itemAttr(1)) = strCellValue
                                            iCol = iCol + 1
                                        End If

                                End Select
                            Else
                                ' This checks the whole attribute list. If it has any 重复 entry,
                                ' blank entries are skipped and the loop keeps reading rows.
                                If Split(strConfig(6), "：")(1).IndexOf("重复") = -1 Then
                                    tag = "close"
                                    Exit For
                                End If
                            End If
                        Next

                        ' All system fields share one Try. A missing column stops the later
                        ' assignments, but the row is still added.
                        If tag <> "over" Then
                            '系统字段赋值
                            Try
                                drRecord("BILL_ID_系统") = sBill_ID
                                drRecord("提单人_系统") = G_USER_NAME
                                drRecord("提单人部门_系统") = G_DEPT_NAME
                                drRecord("提单日期_系统") = Format(Now, "yyyy-MM-dd")
                                drRecord("单据类型_系统") = Me.mBillType
                                drRecord("单据号_系统") = sBill_NO
                                drRecord("单据状态_系统") = "未完成"
                            Catch ex As Exception

                            End Try

                            ' Rows collect only in memory until AddNew runs after the loop.
                            ds.Tables(0).Rows.Add(drRecord)
                            iRow = iRow + 1
                        End If

                        ' The row built during a "close" pass has already been added, so the loop
                        ' just ends.
                        If tag = "close" Then tag = "over"

                    Loop
                Catch ex As Exception
                    ' The rethrow reaches the outer handler, which reports the error and skips
                    ' AddNew.
                    Throw
                End Try

                ' An error while reading ends the sheet with its message below, and no row of it is
                ' saved. Each sheet appends an entry such as "工作表:2 增加 5 | ". On a failure the
                ' result stays "".
                Dim dsTmp As DataSet = AppDB.AddNew(sysParams, ds, G_WS)
                ' The count comes from the table that AddNew returns, not from ds.
                ret &= "工作表:" & iSheet.ToString & " 增加 " & dsTmp.Tables(0).Rows.Count.ToString & " | "
            Catch ex As Exception
                ShowStandardError(ex, "ExcelData2DB")
            Finally
                WorkbookView.ReleaseLock()
            End Try


        Catch ex As Exception

        End Try

        Return ret

    End Function

    ''' <summary>
    ''' Field order is fixed: ExcelData2DB and getSheetConfig read fields by position, so inserting
    ''' or reordering fields breaks both. Field 0, "工作表：&lt;index&gt;:&lt;name&gt;", is what
    ''' ExcelData2DB matches against the sheet index.
    ''' </summary>
    Private Sub saveSheetConfig()
        Try
            Dim sValue As String = "工作表：" & ComboBoxSheeet.SelectedIndex & ":" & ComboBoxSheeet.Text & "▓"
            Dim sColValue As String = ""
            For iRow As Integer = 0 To Me.DataGridView1.RowCount - 1
                ' Each grid row becomes "col0;col1|". An empty cell makes ToString fail, and the
                ' Catch then leaves the stored config unchanged.
                sColValue = sColValue & Me.DataGridView1.Rows(iRow).Cells(0).Value.ToString & ";" & Me.DataGridView1.Rows(iRow).Cells(1).Value.ToString & "|"

            Next
            sValue = sValue & "独立单元格：" & sColValue & "▓"
            sValue = sValue & "重复区域：" & TextBoxQY.Text.Trim & "▓"
            sValue = sValue & "开始行：" & TextBox4.Text.Trim & "▓"
            ' Two values are joined by ":" after the label; getSheetConfig splits them after
            ' removing the label.
            sValue = sValue & "结束行：" & ComboBox1.Text.Trim & ":" & ComboBox2.Text.Trim & "▓"
            ' The prefix is added here and removed again when the config is loaded.
            sValue = sValue & "数据表：客户化_" & TextBoxTable.Text.Trim & "▓"
            sValue = sValue & "字段属性：" & LinkLabel1.Tag.ToString & "▓"
            sValue = sValue & "模板标识：" & TextBox6.Text.Trim & ":" & TextBox5.Text.Trim & "▓"
            sValue = sValue & "数据验证：" & TextBoxCheck.Text.Trim & "▓"
            sValue = sValue & "数据选取：" & mSelectValue & "▓"
            ' The CheckBox1 Tag, not Checked, is saved; getSheetConfig keeps the two in step.
            sValue = sValue & "是否只提交当前sheet：" & CheckBox1.Tag.ToString & "▓"
            sValue = sValue & "初始化数据：" & mIniDataValue & "▓"
            Me.mSheetConfig(ComboBoxSheeet.SelectedIndex) = sValue
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Nothing resets the controls, while a blank string changes nothing. A field that is missing
    ''' throws and leaves the remaining controls as they were. Fields 9 and 11 are not restored
    ''' here.
    ''' </summary>
    Private Sub getSheetConfig(ByVal sConfig As String)
        Try
            If Not sConfig Is Nothing Then
                If sConfig.Trim <> "" Then

                    '获取数据字符
                    Dim arrTemp() As String = Split(sConfig, "▓")
                    Dim strTemp As String
                    Me.DataGridView1.Rows.Clear()
                    ' Each "a;b" pair from field 1 becomes a grid row; pieces without ";" are
                    ' skipped.
                    For Each strTemp In Split(Split(arrTemp(1), "：")(1), "|")
                        If strTemp.IndexOf(";") > -1 Then
                            Me.DataGridView1.Rows.Add(New Object() {Split(strTemp, ";")(0), Split(strTemp, ";")(1)})
                        End If
                    Next

                    ' Split(...)(1) keeps only the text between the first and second "：", so a
                    ' value that contains "：" is cut short.
                    TextBoxQY.Text = Split(arrTemp(2), "：")(1)
                    TextBox4.Text = Split(arrTemp(3), "：")(1)  '起始行

                    ' The end row is stored as "结束行：<ComboBox1>:<ComboBox2>", and ComboBox1's text may
                    ' hold a "：" of its own (指定行：), so the pair is split after the label.
                    ComboBox1.SelectedIndex = ComboBox1.FindString(Split(Mid(arrTemp(4), Len("结束行：") + 1), ":")(0))
                    ComboBox2.Text = Split(Mid(arrTemp(4), Len("结束行：") + 1), ":")(1) '结束行
                    ' The prefix added by saveSheetConfig is removed so that the text box holds
                    ' the bare name.
                    TextBoxTable.Text = Split(arrTemp(5), "：")(1).Replace("客户化_", "")
                    Me.LinkLabel1.Tag = Split(arrTemp(6), "：")(1)
                    TextBox6.Text = Split(Split(arrTemp(7), "：")(1), ":")(0)
                    TextBox5.Text = Split(Split(arrTemp(7), "：")(1), ":")(1)
                    ' Field 10 holds "1" for checked; any other value unchecks the box.
                    TextBoxCheck.Text = Split(arrTemp(8), "：")(1)
                    '检查是否只提交此sheet
                    If Split(arrTemp(10), "：")(1) = "1" Then
                        Me.CheckBox1.Checked = True
                        Me.CheckBox1.Tag = "1"
                    Else
                        Me.CheckBox1.Checked = False
                        Me.CheckBox1.Tag = "0"
                    End If
                End If
            Else

                ' Only part of the form is cleared: ComboBox1, TextBox5, TextBox6, TextBoxCheck
                ' and CheckBox1 keep their values.
                Me.DataGridView1.Rows.Clear()
                TextBoxQY.Text = "" '重复区域
                TextBox4.Text = "" '起始行 
                ComboBox2.Text = "" '结束行 
                TextBoxTable.Text = "" 'targetTableName
                Me.LinkLabel1.Tag = "" 'queryColName
                Me.LinkLabel2.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel10_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        Try
            ' A data form opens only when G_Main.boo_ShowFormTure returns False for this name.
            If Not G_Main.boo_ShowFormTure(TextBoxTable.Text, Nothing) Then
                Dim frm As New frmMainData
                frm.mTable = Me.m_Table
                frm.mType = "SAVE_SUM"
                If TextBoxTable.Text <> "" Then
                    ' The name is concatenated into SQL, so only names that pass IsPlainTableName
                    ' are used.
                    If Not IsPlainTableName(TextBoxTable.Text) Then Exit Sub
                    frm.TabText = TextBoxTable.Text
                    frm.mSql = "select * from 客户化_" & TextBoxTable.Text
                Else
                    frm.TabText = "我的_" & m_Table.Replace("客户化_", "")
                    ' With no table name, the form lists the current user's rows of m_Table;
                    ' single quotes in the user name are doubled.
                    frm.mSql = "select * from " & m_Table & " where 提单人_系统='" & Replace(G_USER_NAME, "'", "''") & "' "
                End If

                frm.Show(G_Main.DockPanel)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Accepts letters and digits as Char.IsLetterOrDigit defines them (including CJK letters),
    ''' plus _, @, # and $. "销售_2" passes and "a b" fails. An empty string returns True, which the
    ''' caller rules out first.
    ''' </summary>
    Private Shared Function IsPlainTableName(ByVal name As String) As Boolean
        For Each c As Char In name
            If Not (Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c) Then Return False
        Next
        Return True
    End Function

    Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        Me.WorkbookView.GetLock()
        Try
            If TextBoxSel.Text.IndexOf(":") > -1 Then
                ' A range such as "A1:B3" gives its first cell, "A1".
                Me.TextBox6.Text = Microsoft.VisualBasic.Left(TextBoxSel.Text, TextBoxSel.Text.IndexOf(":"))
            Else
                Me.TextBox6.Text = TextBoxSel.Text
            End If

            Try
                Me.TextBox5.Text = ""
                ' TextBox5 is cleared first, so a failed read leaves it empty and leaves
                ' TextBoxTable unchanged.
                Me.TextBox5.Text = WorkbookView.ActiveWorksheet.Cells(TextBox6.Text).Value.ToString
                TextBoxTable.Text = Me.TextBox5.Text

            Catch ex As Exception
            End Try


        Finally
            Me.WorkbookView.ReleaseLock()
        End Try

    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint

    End Sub

    Private Sub LinkLabel12_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel12.LinkClicked
        Try
            If TextBoxSel.Text.IndexOf(":") > -1 Then
                ' Uses the same first-cell rule as the template marker above.
                Me.TextBoxCheck.Text = Microsoft.VisualBasic.Left(TextBoxSel.Text, TextBoxSel.Text.IndexOf(":"))
            Else
                Me.TextBoxCheck.Text = TextBoxSel.Text
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SelectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim dia As New frmMainData
            dia.ShowDialog()
            ' An empty mValue means nothing is written to the cells.
            If dia.mValue <> "" Then
                WorkbookView.GetLock()
                Try
                    WorkbookView.ActiveWorksheet.Cells.Item(TextBoxSel.Text).Value = dia.mValue
                Catch ex As Exception
                Finally
                    WorkbookView.ReleaseLock()
                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CondifgToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CondifgToolStripMenuItem.Click
        Try
            ' For "B3:B7", stripping digits leaves "B" on both sides, so the column matches. Rows
            ' 3 to 7 then give strCol "B3|B4|B5|B6|B7|". A single cell leaves strCol empty.
            Dim arr() As String = TextBoxSel.Text.Trim.Split(":")
            Dim strCol As String = ""
            If arr.Length > 1 Then
                Dim s1 As String = arr(0)
                For i = 1 To arr(0).Length
                    If IsNumeric(Mid(arr(0), i, 1)) Then
                        s1 = s1.Replace(Mid(arr(0), i, 1), "")
                    End If
                Next

                Dim s2 As String = arr(1)
                For i = 1 To arr(1).Length
                    If IsNumeric(Mid(arr(1), i, 1)) Then
                        s2 = s2.Replace(Mid(arr(1), i, 1), "")
                    End If

                Next

                If s1 <> s2 Then
                    MsgBox("请选择同一列数据！", vbInformation, "系统提示")
                    Exit Sub
                End If

                ' Removing the letters leaves the row number text, which is converted implicitly
                ' to Integer.
                Dim i1 As Integer = arr(0).Replace(s1, "")
                Dim i2 As Integer = arr(1).Replace(s2, "")
                For i = i1 To i2
                    strCol = strCol & s1 & i.ToString & "|"
                Next
            End If
            Dim sRes As String = ""
            Dim dia As New frmMainData
            dia.Text = "数据配置设置"
            dia.mType = "config"
            dia.PictureBox2.Visible = False
            dia.StartPosition = FormStartPosition.CenterScreen
            dia.ShowDialog()
            If dia.mValue <> "" Then
                WorkbookView.GetLock()
                Try
                    Dim boo_table As Boolean = False
                    Dim strValue As String
                    If strCol.IndexOf("|") > -1 Then
                        Dim i1 As Integer = 0
                        ' strNum is the text after ";" in the third "]"-separated part, and s2 is
                        ' that text with its digits removed.
                        Dim str2() As String = dia.mValue.Split("]")
                        Dim strNum As String = ""
                        If str2(2).IndexOf(";") > -1 Then
                            strNum = str2(2).Split(";")(1)
                        End If
                        Dim s2 As String = strNum
                        For i = 1 To strNum.Length
                            If IsNumeric(Mid(strNum, i, 1)) Then
                                s2 = s2.Replace(Mid(strNum, i, 1), "")
                            End If

                        Next

                        Dim arrCol() As String = strCol.Split("|")
                        For Each it As String In arrCol
                            If it.Trim <> "" Then
                                If str2.Length > 3 Then
                                    If str2(3) = "[工作表里单元格" Then
                                        ' Each successive cell gets the reference advanced by one
                                        ' row: with strNum "C10", the cells receive C10, C11, C12
                                        ' and so on.
                                        strValue = dia.mValue.Replace("客户化_", "").Replace(";" & strNum, ";" & s2 & (CInt(strNum.Replace(s2, "")) + i1).ToString)
                                        WorkbookView.ActiveWorksheet.Cells(it).Value = strValue
                                        ' mSelectValue keeps one "cell;value|" entry per cell. A
                                        ' cell that is already present is not updated, and the
                                        ' leading "|" stops "B1" from matching "AB1".
                                        If ("|" & mSelectValue).IndexOf("|" & it & ";") = -1 Then mSelectValue = mSelectValue & it & ";" & strValue & "|"
                                        i1 = i1 + 1
                                    Else
                                        WorkbookView.ActiveWorksheet.Cells(it).Value = dia.mValue.Replace("客户化_", "")
                                        If ("|" & mSelectValue).IndexOf("|" & it & ";") = -1 Then mSelectValue = mSelectValue & it & ";" & dia.mValue & "|"
                                    End If
                                Else
                                    WorkbookView.ActiveWorksheet.Cells(it).Value = dia.mValue.Replace("客户化_", "")
                                    If ("|" & mSelectValue).IndexOf("|" & it & ";") = -1 Then mSelectValue = mSelectValue & it & ";" & dia.mValue & "|"
                                End If

                            End If
                        Next
                    Else
                        WorkbookView.ActiveWorksheet.Cells.Item(TextBoxSel.Text).Value = dia.mValue.Replace("客户化_", "")
                        ' Here the entry is keyed by TextBoxSingle rather than the selected range,
                        ' and the unstripped dialog value is stored.
                        If ("|" & mSelectValue).IndexOf("|" & TextBoxSingle.Text & ";") = -1 Then mSelectValue = mSelectValue & TextBoxSingle.Text & ";" & dia.mValue & "|"

                    End If
                Catch ex As Exception
                Finally
                    WorkbookView.ReleaseLock()
                End Try

            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
