Imports DBBase

Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Holds the table name without the 客户化_ prefix; LinkLabel1 and LinkLabelDel add it.
    ''' </summary>
    Friend WithEvents TextBoxTable As System.Windows.Forms.TextBox
    Friend WithEvents LinkLabel14 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Collects the messages returned by ExcelData2DB for display.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Builds the field list: each DataGridView1 row becomes "独立:name:cell:format|", and each
    ''' non-empty header cell from getEX_AZ(TextBoxQY.Text) becomes "重复:value:cell:format|".
    ''' </summary>
    Public Function getQYfield() As String
        Dim sResult As String
        getQYfield = ""
        Dim sQYfield As String = getEX_AZ(TextBoxQY.Text)
        sResult = ""
        Dim sResult1 As String = ""

        WorkbookView.GetLock()
        Try
            For i As Integer = 0 To DataGridView1.RowCount - 1

                Dim sFromat As String = ""
                Try
                    ' The second column holds a cell address whose number format is recorded; an
                    ' invalid address leaves the format empty.
                    sFromat = WorkbookView.ActiveWorksheet.Cells(DataGridView1.Rows(i).Cells(1).Value.ToString()).NumberFormat
                Catch ex As Exception

                End Try

                Dim sfieldName As String = ReplaceSQLCharSpace(DataGridView1.Rows(i).Cells(0).Value.ToString())
                sResult = sResult & "独立:" & sfieldName & ":" & DataGridView1.Rows(i).Cells(1).Value.ToString() & ":" & sFromat & "|"
                sResult1 = sResult1 & sfieldName & ":" & DataGridView1.Rows(i).Cells(1).Value.ToString() & ":" & sFromat & "|"
            Next

            For Each s As String In sQYfield.Split("|")
                If s.Trim <> "" Then
                    Dim sVal As String = ""
                    Try
                        sVal = ReplaceSQLCharSpace(WorkbookView.ActiveWorksheet.Cells(s).Value.ToString.Trim)
                    Catch ex As Exception

                    End Try

                    Dim sQFormat As String = ""
                    Try
                        ''重复独立的在台账中，已存到别的行中
                        Dim Qyzm As String = getQyZm(s)
                        ' The result of getQyZm is stripped from the address and one is added to
                        ' the remaining number. If getQyZm("C5") gives "C", the format is read
                        ' from C6, the row below the header.
                        Qyzm = Qyzm & (CInt(s.Replace(Qyzm, "")) + 1).ToString()
                        sQFormat = WorkbookView.ActiveWorksheet.Cells(Qyzm).NumberFormat
                    Catch ex As Exception

                    End Try


                    ' Headers that start with a digit or are empty are skipped. Strings.Left of ""
                    ' is "", which is not numeric, so empty values are caught by the inner test.
                    If Not IsNumeric(Strings.Left(sVal, 1)) Then
                        If sVal <> "" Then
                            sResult = sResult & "重复:" & sVal & ":" & s & ":" & sQFormat & "|"
                        End If
                    End If
                End If
            Next

            getQYfield = sResult
        Catch ex As Exception
            ' getQYfield is assigned only after both loops, so any failure returns "" after the
            ' message.
            MsgBox("读取字段出错！" & ex.Message, MsgBoxStyle.Information, "系统提示")
        Finally
            WorkbookView.ReleaseLock()
        End Try
        Return getQYfield
    End Function

    ''' <summary>
    ''' Treats the table as existing whenever GetStruct returns without throwing; any exception
    ''' counts as absent.
    ''' </summary>
    Private Function booTable(ByVal sName As String) As Boolean
        Dim bRes As Boolean = False
        Try
            Call GetStruct(sysParams, sName, "", Nothing)
            bRes = True
        Catch ex As Exception

        End Try
        Return bRes
    End Function

    Private Sub dowithTableType()
        Try
            Me.Close()
        Catch ex As Exception
            ShowStandardError(ex, "增加出错，请更换ID试试！")
        End Try
    End Sub

    ''' <summary>
    ''' Creates the 客户化_ table. The marker cell and a table name are required, and an existing table
    ''' is dropped only if the user answers Yes.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ErrorProvider1.Clear()
        If TextBox6.Text.Trim = "" Then
            ErrorProvider1.SetError(TextBox6, "请先 1.确定模板标识格！")
            TextBox6.Focus()
            Exit Sub
        End If
        If TextBoxTable.Text.Trim = "" Then
            ErrorProvider1.SetError(TextBoxTable, "请先输入数据表名！")
            TextBoxTable.ReadOnly = False
            TextBoxTable.Focus()
            Exit Sub
        End If

        Dim bDropOld As Boolean = False
        If booTable("客户化_" & TextBoxTable.Text.Trim) = True Then
            If MsgBox("当前的表名已经存在，请问是否要先删除已存在的数据表然后重建请选择 Yes ,如果要更换数据表名然后再试 请选择 No", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.Yes Then
                bDropOld = True
            Else
                ErrorProvider1.SetError(TextBoxTable, "当前的表名已经存在，请更换名称再试！")
                TextBoxTable.ReadOnly = False
                TextBoxTable.Focus()
                Exit Sub
            End If
        End If
        Dim sSQL As String = ""
        Try
            Dim f As New frmBillExcelField
            f.mfrmBillExcell = Me
            f.ShowDialog()
            ' The field dialog returning nothing exits before any drop, so cancelling keeps the
            ' old table.
            If f.mField = "" Then Exit Sub
            If bDropOld Then
                Call getDataSet(sysParams, "drop table 客户化_" & TextBoxTable.Text.Trim, G_WS)
            End If
            Dim sTable As String = "客户化_" & TextBoxTable.Text.Trim
            Dim sSQL1 As String = "create table " & sTable
            Dim sFiled As String = ""

            LinkLabel1.Tag = f.mField
            ' Each field entry is ";"-separated: part 1 is the column name, part 3 one of 文本, 数字
            ' or 日期, and part 4 the SQL type. Entries with other types are skipped.
            For Each d As String In f.mField.Split("|")
                If d.IndexOf(";") > -1 Then
                    Dim d1() As String = d.Split(";")
                    Dim sType As String = d1(3)
                    If sType = "文本" Then
                        sFiled = sFiled & d1(1) & " " & d1(4) & ","
                    ElseIf sType = "数字" Then
                        sFiled = sFiled & d1(1) & " " & d1(4) & ","
                    ElseIf sType = "日期" Then
                        sFiled = sFiled & d1(1) & " " & d1(4) & ","
                    End If
                End If
            Next
            ' Drops the trailing comma. When no entry qualified, the negative length throws and
            ' the Catch reports it.
            sFiled = Strings.Left(sFiled, sFiled.Length - 1)
            ' A database type of 2 gets an IDENTITY(1,1) key; any other type gets an autoincrement
            ' key.
            If G_DB_TYPE = 2 Then
                ' Eight system columns are appended to every table after the user fields.
                sSQL1 = sSQL1 & "(" + sFiled + ",提单人_系统 varchar(50),提单人部门_系统 varchar(50),提单日期_系统 datetime,单据类型_系统 varchar(50),单据号_系统 varchar(50),单据状态_系统 varchar(50),BILL_ID_系统 varchar(50),ID_系统 int PRIMARY KEY IDENTITY(1,1))"
            Else
                sSQL1 = sSQL1 & "(" + sFiled + ",提单人_系统 varchar(50),提单人部门_系统 varchar(50),提单日期_系统 datetime,单据类型_系统 varchar(50),单据号_系统 varchar(50),单据状态_系统 varchar(50),BILL_ID_系统 varchar(50),ID_系统 autoincrement PRIMARY KEY)"
            End If
            sSQL = sSQL1

            Call getDataSet(sysParams, sSQL1, G_WS)
            LinkLabel1.Enabled = False
            LinkLabelDel.Visible = True
            LinkLabel3.Enabled = True
            LinkLabel2.Enabled = False
            LinkLabel10.Enabled = True
            LinkLabel14.Enabled = True
            ToolStripButton2.Enabled = True
            '保存
            Call saveSheetConfig()
            MsgBox("数据表创建成功！现在可以点击 保存设置 了！", MsgBoxStyle.OkOnly, "系统提示")
        Catch ex As Exception
            MsgBox(ex.Message & ",sql已复制！ " & vbNewLine & sSQL, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces each digit with its Chinese numeral, e.g. "102" becomes "一零二". The replacements
    ''' contain no digits, so the order does not matter.
    ''' </summary>
    Private Function getDXnum(ByVal sNum As String) As String
        Dim sDXnum As String = "零,一,二,三,四,五,六,七,八,九"
        Dim i As Integer = 0
        For Each d1 As String In sDXnum.Split(",")
            If d1.Trim <> "" Then
                sNum = sNum.Replace(i.ToString, d1)
            End If
            i = i + 1
        Next
        Return sNum
    End Function

    Private Sub LinkLabelDel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDel.LinkClicked
        Try
            If MsgBox("您确定要删除当前已创建的表吗？", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.Yes Then
                ' Drops the prefixed table and re-enables creation, clearing the name so a new one
                ' must be typed.
                Call getDataSet(sysParams, "drop table 客户化_" & TextBoxTable.Text.Trim(), G_WS)
                LinkLabel1.Enabled = True
                LinkLabel2.Enabled = True
                LinkLabelDel.Visible = False
                TextBoxTable.Text = ""
            End If
        Catch ex As Exception
            MsgBox("删除表出错！" & ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try

    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        Try
            Dim sSheet As String = ""
            ' Joins the non-empty entries of mSheetConfig with "◆" for ExcelData2DB.
            For Each s As String In mSheetConfig
                If Not s Is Nothing Then
                    If s.Trim <> "" Then
                        sSheet = sSheet & s & "◆"
                    End If
                End If
            Next
            If CheckBox1.Checked = False Then
                Dim s As String = getMulSheet()
                Dim odForm As New frmBillExcelSheets
                ' Only the first listed sheet starts checked.
                For Each sOne As String In s.Split("|")
                    If sOne.Trim <> "" Then
                        If odForm.DataGridView1.RowCount = 0 Then
                            odForm.DataGridView1.Rows.Add(True, sOne)
                        Else
                            odForm.DataGridView1.Rows.Add(False, sOne)
                        End If
                    End If
                Next

                odForm.ShowDialog()

                If odForm.mBooOK = True Then
                    For i As Integer = 0 To odForm.DataGridView1.RowCount - 1
                        If odForm.DataGridView1.Rows(i).Cells(0).Value.ToString().ToUpper() = "TRUE" Then
                            ' The grid row index is passed as the sheet index, so rows must stay
                            ' in the order getMulSheet returned. Results are appended to TextBox2,
                            ' not cleared.
                            TextBox2.Text = TextBox2.Text & ExcelData2DB(sSheet, i, "", "") & vbNewLine
                        End If
                    Next
                    LinkLabel10.Enabled = True
                    ToolStripButton2.Enabled = True
                End If
            Else '单sheet 
                ' Single-sheet mode imports the active sheet and replaces TextBox2's text.
                TextBox2.Text = ExcelData2DB(sSheet, WorkbookView.ActiveSheet.Index, "", "")
                LinkLabel10.Enabled = True
                ToolStripButton2.Enabled = True
            End If

            MsgBox(TextBox2.Text, MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            MsgBox("导入数据出错！" & ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try

    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        Try
            ErrorProvider1.Clear()
            If TextBoxHS.Text.Trim = "" Then
                ErrorProvider1.SetError(TextBoxHS, "审批职务不能为空！")
                Exit Sub
            End If
            If TextBoxResult.Text.Trim = "" Then
                ErrorProvider1.SetError(TextBoxResult, "审批结果显示到单元格不能为空，请点击Excel单元格选择！")
                Exit Sub
            End If
            ' A row holds the sequence, the headship text, TextBoxResult.Tag and the result cell.
            ' A missing Tag throws and is swallowed, so no row is added.
            DVAudit.Rows.Add((DVAudit.RowCount + 1).ToString, TextBoxHS.Text.Trim(), TextBoxResult.Tag.ToString(), TextBoxResult.Text.Trim())
            ' The headship Tag is kept on the cell, and getXmlData writes it as the FREET_HEADSHIP
            ' content.
            DVAudit.Rows(DVAudit.RowCount - 1).Cells(1).Tag = TextBoxHS.Tag.ToString()
            TextBoxHS.Text = "" : TextBoxResult.Text = ""
            If Me.ToolStripButton2.Enabled = False Then
                Me.ToolStripButton2.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        Try
            If MsgBox("您确定要删除当前所选的审批节点吗？", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.Yes Then
                DVAudit.Rows.RemoveAt(DVAudit.CurrentCell.RowIndex)
                ' Renumbers the remaining nodes 1..n after the removal.
                For i As Integer = 1 To DVAudit.RowCount
                    DVAudit.Rows(i - 1).Cells(0).Value = i.ToString()
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads the ExcelBill.txt template with the system default encoding and replaces its
    ''' placeholder with one TFREE_TASK block per audit row. Read errors propagate to the caller.
    ''' </summary>
    Public Function getXmlData() As String
        Dim sResult As String = ""
        Dim sXML As String = My.Computer.FileSystem.ReadAllText(G_StartPath & "ExcelBill.txt", System.Text.Encoding.Default)
        Dim sTXML As String = ""

        For i As Integer = 0 To DVAudit.RowCount - 1
            sTXML = sTXML & "<TFREE_TASK num='1' initial='0'>" & vbNewLine
            sTXML = sTXML & "  <FREET_BILL_ID />" & vbNewLine
            ' FREET_SEQ uses the row position, matching the numbers kept in column 0.
            sTXML = sTXML & "  <FREET_SEQ datatype='int' ini_data='Y' formula='@num'>" & (i + 1).ToString() & "</FREET_SEQ>" & vbNewLine
            sTXML = sTXML & "  <FREET_HEADSHIP desc='" & DVAudit.Rows(i).Cells(1).Value.ToString() & "' check='noempty' name='审批岗位'>" & DVAudit.Rows(i).Cells(1).Tag.ToString() & "</FREET_HEADSHIP>" & vbNewLine
            sTXML = sTXML & "  <FREET_STATUS desc='' name='状态' />" & vbNewLine
            sTXML = sTXML & "  <FREET_TYPE desc='' name='单据是否修改' >" & DVAudit.Rows(i).Cells(2).Value.ToString() & "</FREET_TYPE>" & vbNewLine
            sTXML = sTXML & "  <FREET_TASK_TYPE desc='业务审批' check='noempty' name='审批类型' >业务审批</FREET_TASK_TYPE>" & vbNewLine
            sTXML = sTXML & "  <FREET_CONDITION desc='' name='SQl条件'>" & DVAudit.Rows(i).Cells(3).Value.ToString() & "</FREET_CONDITION>" & vbNewLine
            sTXML = sTXML & "  <FREET_FLAG desc='' name='标志' />" & vbNewLine
            sTXML = sTXML & "  <FREET_COMMENTS name='审批意见'/>" & vbNewLine
            sTXML = sTXML & "  <FREET_AUDIT_DATE name='审批时间' />" & vbNewLine
            sTXML = sTXML & "  <FREET_AUDIT_USER desc='' name='审批人'/>" & vbNewLine
            sTXML = sTXML & "</TFREE_TASK>" & vbNewLine
        Next
        ' A template without the placeholder is returned unchanged.
        sResult = sXML.Replace("<!--插入：标准|自由流程-->", sTXML)
        Return sResult
    End Function

End Class
