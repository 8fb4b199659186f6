' Drives a docked spreadsheet form that shows an Excel bill or template in a SpreadsheetGear
' WorkbookView, and sets its toolbar, menus and selection handling from the mode string in mType.
' Opening a file, either from the toolbar or through openExcelFile, copies it under a GUID name
' into a working folder and records the copy in mExcelFile. It then passes the original path to
' SetActiveWorkbook and, in "new" mode, checks a marker cell against the template config. Each
' selection change writes the cleaned address into the text boxes. In entry or modify-save modes
' it also copies the stored value for that cell onto one extra worksheet; in other modes, with the
' right panel shown, it reads the label in the cell to the left. Header setup takes a one-row
' range, derives the first data row and lists fields, and getEX_AZ expands such a range into cell
' addresses; cell values are read only between GetLock and ReleaseLock.
Partial Public Class frmBillExcell
    Inherits WeifenLuo.WinFormsUI.DockContent

    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Holds the address of the last selection with "$" removed; header setup reads it as the
    ''' chosen range.
    ''' </summary>
    Friend WithEvents TextBoxSel As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxQY As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonNo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonAgree As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonModify As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComdataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InidataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Set from sysParams(1) when the form loads.
    ''' </summary>
    Dim mUserID As String
    ''' <summary>
    ''' Path of the GUID-named working copy made by the last open, in Bill_EXCEL\ or Temp\;
    ''' SetActiveWorkbook is given this path when the marker check fails in "new" mode.
    ''' </summary>
    Public mExcelFile As String
    ''' <summary>
    ''' Mode string: "new", "design", "newdesign", "modify", "audit", "read" or "file" choose the
    ''' toolbar in Load; selection handling separates "new", "read"/"audit" and all others, and
    ''' opening a file turns "newdesign" into "design".
    ''' </summary>
    Public mType As String

    ''' <summary>
    ''' Name of the extra worksheet that receives values of selected cells; it is "" until the first
    ''' matching selection creates it, then reused, so at most one such sheet is added per form.
    ''' </summary>
    Private mNewDataSheetName As String

    Private Sub WorkbookView_RangeSelectionChanged(ByVal sender As Object, ByVal e As SpreadsheetGear.Windows.Forms.RangeSelectionChangedEventArgs) Handles WorkbookView.RangeSelectionChanged
        ' The lock is taken before reading the selection and released in Finally, so a failure
        ' while reading the address cannot leave the view locked; the empty Catch leaves
        ' TextBoxSel as it was.
        WorkbookView.GetLock()
        Try
            ' Example: "$B$3:$D$3" becomes "B3:D3".
            Me.TextBoxSel.Text = e.RangeSelection.Address.Replace("$", "")
        Catch ex As Exception

        Finally
            WorkbookView.ReleaseLock()
        End Try
        ' Only the top-left cell of a range is used: "B3:D3" gives "B3", and a single cell stays
        ' as it is.
        If TextBoxSel.Text.IndexOf(":") > -1 Then
            TextBoxSingle.Text = Microsoft.VisualBasic.Left(TextBoxSel.Text, TextBoxSel.Text.IndexOf(":"))
        Else
            TextBoxSingle.Text = TextBoxSel.Text
        End If
        Me.TextBoxResult.Text = TextBoxSingle.Text
        Select Case mType
            Case "new" '录入模式新增数据时
                Dim mCellAddress As String
                Dim mSheetIndex As Integer
                Dim mExcelData As String = ""
                ' Only an entry that starts with the address followed by ; counts. Without a hit, no
                ' sheet is created or written.
                If ("|" & mSelectValue).IndexOf("|" & TextBoxSingle.Text & ";") > -1 Then
                    ' mSelectValue holds "|"-separated entries of the form address;data. The first
                    ' entry whose address equals the selected cell wins, and removing its
                    ' "address;" text leaves the data; for example, entry "B3;ABC" for cell B3
                    ' gives "ABC".
                    For Each mKey As String In mSelectValue.Split("|")
                        ''判断备注相同的值，2008-3-22
                        If mKey.Split(";")(0) = TextBoxSingle.Text Then
                            mExcelData = mKey.Replace(mKey.Split(";")(0) & ";", "")
                            Exit For
                        End If
                    Next
                    mCellAddress = TextBoxSingle.Text
                    ' It is passed to SetNewSheetData together with the address.
                    mSheetIndex = WorkbookView.ActiveWorksheet.Index
                    ' The first matching selection creates the sheet through SetNewWorksheet and
                    ' keeps its name; both branches then pass the same arguments, so the sheet is
                    ' made once and written on every hit.
                    If mNewDataSheetName = "" Then
                        mNewDataSheetName = SetNewWorksheet(WorkbookView)
                        '用户修改过的数据设置到 新增的SHEET上
                        SetNewSheetData(mNewDataSheetName, mExcelData, mSheetIndex, mCellAddress)
                    Else
                        SetNewSheetData(mNewDataSheetName, mExcelData, mSheetIndex, mCellAddress)
                    End If
                End If
            Case "read", "audit"
                ' Stored values are copied only while the modify button is visible and reads
                ' "修改保存"; otherwise selecting a cell in these modes changes only the address
                ' boxes.
                If ToolStripButtonModify.Text = "修改保存" And ToolStripButtonModify.Visible = True Then
                    Dim mCellAddress As String
                    Dim mSheetIndex As Integer
                    Dim mExcelData As String = ""
                    If ("|" & mSelectValue).IndexOf("|" & TextBoxSingle.Text & ";") > -1 Then
                        For Each mKey As String In mSelectValue.Split("|")
                            ''判断备注相同的值，2008-3-22

                            If mKey.Split(";")(0) = TextBoxSingle.Text Then
                                mExcelData = mKey.Replace(mKey.Split(";")(0) & ";", "")
                                Exit For
                            End If
                        Next
                        mCellAddress = TextBoxSingle.Text
                        mSheetIndex = WorkbookView.ActiveWorksheet.Index
                        If mNewDataSheetName = "" Then
                            mNewDataSheetName = SetNewWorksheet(WorkbookView)
                            '用户修改过的数据设置到 新增的SHEET上
                            SetNewSheetData(mNewDataSheetName, mExcelData, mSheetIndex, mCellAddress)
                        Else
                            SetNewSheetData(mNewDataSheetName, mExcelData, mSheetIndex, mCellAddress)
                        End If
                    End If
                End If
            Case Else
                ' For all other modes with the right panel shown, the cell left of the selection
                ' is read as a label. Digits are stripped to leave the column letters, which are
                ' looked up in the list A..AZ, and the row is kept. Example: D7 gives "D" at index
                ' 3, then mCel(2) is "C", so C7 is read.
                If Me.PanelRight.Visible Then
                    Try
                        Dim txt As String = Me.TextBoxSingle.Text
                        For i As Integer = 1 To Me.TextBoxSingle.Text.Length
                            If IsNumeric(Mid(Me.TextBoxSingle.Text, i, 1)) Then
                                txt = txt.Replace(Mid(Me.TextBoxSingle.Text, i, 1), "")
                            End If
                        Next
                        Me.TextBox1.Text = ""
                        WorkbookView.GetLock()
                        Try
                            Dim mCel() As String = "A|B|C|D|E|F|G|H|I|J|K|L|M|N|O|P|Q|R|S|T|U|V|W|X|Y|Z|AA|AB|AC|AD|AE|AF|AG|AH|AI|AJ|AK|AL|AM|AN|AO|AP|AQ|AR|AS|AT|AU|AV|AW|AX|AY|AZ|".Split("|")
                            Dim mColIndex As Integer
                            mColIndex = Array.IndexOf(mCel, txt)
                            ' Index 0 (column A) has no column to its left and -1 (a column past
                            ' AZ) is not listed; both leave TextBox1 empty.
                            If mColIndex > 0 Then
                                Dim mColString As String = mCel(mColIndex - 1) & CInt(Me.TextBoxSingle.Text.Replace(txt, ""))

                                ' Both ASCII and full-width colons are removed so a label such as
                                ' "Name:" shows as "Name"; an empty cell throws on ToString, which
                                ' the Catch absorbs, leaving TextBox1 "".
                                Me.TextBox1.Text = WorkbookView.ActiveWorksheet.Cells(mColString).Value.ToString.Replace(":", "").Replace("：", "")
                            End If
                        Catch ex As Exception
                        Finally
                            WorkbookView.ReleaseLock()
                        End Try
                    Catch ex As Exception

                    End Try
                End If
        End Select
    End Sub
    ''' <summary>
    ''' openExcel
    ''' </summary>
    ''' <param name="sFile"></param>
    ''' <remarks></remarks>
    Public Sub openExcelFile(ByVal sFile As String)
        ' The file is copied to a working folder, then shown and set up for the current mode.
        ' Any exception is reported to the user in a message box.
        Try
            Dim sTy As String
            Dim C_Line As String
            C_Line = sFile
            ' Only a string containing "\" is treated as a path; any other value leaves the form
            ' unchanged.
            If C_Line.IndexOf("\") > -1 Then
                sTy = C_Line


                ' When G_DB_TYPE is 2, the copy goes to Bill_EXCEL\ under G_StartPath; any other
                ' value sends it to Temp\ under sysParams(3). The folder is created on first use.
                If G_DB_TYPE = 2 Then
                    '读写数据库，基本上都是本地
                    If Not System.IO.Directory.Exists(G_StartPath & "Bill_EXCEL\") Then
                        System.IO.Directory.CreateDirectory(G_StartPath & "Bill_EXCEL\")
                    End If
                    ' The copy gets a fresh GUID name plus the original extension: a path
                    ' containing ".xlsx" keeps its last five characters and any other path its
                    ' last four. For example, "D:\in\bill.xlsx" becomes a GUID followed by
                    ' ".xlsx", and "bill.xls" a GUID followed by ".xls".
                    If C_Line.ToLower.IndexOf(".xlsx") > -1 Then
                        sTy = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 5)
                    Else
                        sTy = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 4)
                    End If
                Else
                    '读文件，就是临时文件
                    If Not System.IO.Directory.Exists(sysParams(3) & "Temp\") Then
                        System.IO.Directory.CreateDirectory(sysParams(3) & "Temp\")
                    End If
                    If C_Line.ToLower.IndexOf(".xlsx") > -1 Then
                        sTy = sysParams(3) & "Temp\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 5)
                    Else
                        sTy = sysParams(3) & "Temp\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 4)
                    End If
                End If

                ' The copy is made before anything is loaded, so a failed copy jumps to the Catch
                ' with the view and mExcelFile unchanged.
                System.IO.File.Copy(C_Line, sTy, True)
                mExcelFile = sTy
                ' ComboBoxSheeet.Tag stays Nothing while the workbook loads and iniMulSheet lists
                ' its sheets, and becomes "" only afterwards. The view is given the original path,
                ' while mExcelFile keeps the copy.
                ComboBoxSheeet.Tag = Nothing
                SetActiveWorkbook(C_Line)
                Select Case mType
                    ' Design mode shows the right panel, which selection handling checks before
                    ' reading labels, and keeps the original path in WorkbookView.Tag.
                    Case "design"
                        SplitterRight.Visible = True
                        PanelRight.Visible = True
                        WorkbookView.Tag = C_Line
                        ToolStripLabel1.Visible = False
                    Case "newdesign"
                        ' The mode is switched so that later selections and opens treat the form
                        ' as design.
                        mType = "design"
                        ToolStripButton9.Visible = True
                        ToolStripButton9.Text = "模板配置"
                        WorkbookView.Tag = C_Line
                        ToolStripLabel1.Visible = False
                    Case "new"

                        Dim StrCheekForm As String
                        ' In entry mode the opened file must carry the template's marker. On a
                        ' mismatch the user is told which cell and value are expected,
                        ' SetActiveWorkbook is given the working copy, and WorkbookView.Tag keeps
                        ' its earlier value.
                        StrCheekForm = booCheekForm()
                        If Not StrCheekForm = "" Then
                            MsgBox(StrCheekForm, MsgBoxStyle.Information, "")
                            SetActiveWorkbook(mExcelFile)
                        Else
                            WorkbookView.Tag = C_Line
                        End If
                        ContextMenuStripExcel.Visible = False
                End Select
                Call iniMulSheet()
                ComboBoxSheeet.Tag = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the toolbar Excel button and follows the same copy-and-load steps as openExcelFile,
    ''' except that the non-database working folder is Temp\ under G_StartPath and "newdesign" also
    ''' sets mBooMidify.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExcel.Click
        Try
            Dim file As New OpenFileDialog()
            Dim sTy As String
            Dim C_Line As String
            file.RestoreDirectory = True
            ' The first filter choice lists every .xls* file; the second lists .xlsx only.
            file.Filter = "Excel文件 (*.xls*)|*.xls*|Excel文件 (*.xlsx)|*.xlsx"
            ' The dialog result is not checked: after a cancel, FileName is "", which has no "\",
            ' so everything below is skipped.
            file.ShowDialog(Me)
            ' The program's paths are written with "\"; a dialog under Mono gives "/".
            C_Line = file.FileName.Replace("/", "\")

            If C_Line.IndexOf("\") > -1 Then
                sTy = C_Line
                If G_DB_TYPE = 2 Then
                    '读写数据库，基本上都是本地
                    If Not System.IO.Directory.Exists(G_StartPath & "Bill_EXCEL\") Then
                        System.IO.Directory.CreateDirectory(G_StartPath & "Bill_EXCEL\")
                    End If
                    If C_Line.ToLower.IndexOf(".xlsx") > -1 Then
                        sTy = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 5)
                    Else
                        sTy = G_StartPath & "Bill_EXCEL\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 4)
                    End If

                Else
                    '读文件，就是临时文件
                    If Not System.IO.Directory.Exists(G_StartPath & "Temp\") Then
                        System.IO.Directory.CreateDirectory(G_StartPath & "Temp\")
                    End If
                    If C_Line.ToLower.IndexOf(".xlsx") > -1 Then
                        sTy = G_StartPath & "Temp\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 5)
                    Else
                        sTy = G_StartPath & "Temp\" & GetNewGUID() & Microsoft.VisualBasic.Right(sTy, 4)
                    End If

                End If
                System.IO.File.Copy(C_Line, sTy, True)
                mExcelFile = sTy
                ComboBoxSheeet.Tag = Nothing
                SetActiveWorkbook(C_Line)

                Select Case mType

                    Case "design"
                        SplitterRight.Visible = True
                        PanelRight.Visible = True
                        WorkbookView.Tag = C_Line
                        ToolStripLabel1.Visible = False
                    Case "newdesign"
                        mType = "design"
                        ' A template keeps its markers when its tabs are switched (ActiveTabChanged).
                        mBooMidify = True
                        ToolStripButton9.Visible = True
                        ToolStripButton9.Text = "模板配置"
                        WorkbookView.Tag = C_Line
                        ToolStripLabel1.Visible = False
                    Case "new"

                        Dim StrCheekForm As String
                        StrCheekForm = booCheekForm()
                        If Not StrCheekForm = "" Then
                            MsgBox(StrCheekForm, MsgBoxStyle.Information, "")
                            SetActiveWorkbook(mExcelFile)
                        Else
                            WorkbookView.Tag = C_Line
                        End If
                        ContextMenuStripExcel.Visible = False
                End Select
                Call iniMulSheet()
                ComboBoxSheeet.Tag = ""
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "系统提示")
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" when the active sheet carries the template marker, otherwise a message naming the
    ''' expected cell and value. Entry 7 of mSheetConfig(0), split on "▓", is read as
    ''' label：cell:value by taking the text after the full-width colon and splitting it on the ASCII
    ''' colon. Example: "X：B2:ABC" means cell B2 must hold "ABC".
    ''' </summary>
    Private Function booCheekForm() As String
        Dim mReturnString As String = ""
        WorkbookView.GetLock()

        Try
            Dim mSheetDesign() As String = mSheetConfig(0).Split("▓")
            ' An empty marker cell reads as "". Any exception, such as a short config or a
            ' template with no marker cell, leaves the result "" and so counts as a match.
            Try
                Dim StrDownCel As String = mSheetDesign(7).Split("：")(1)
                Dim StrValue As String = StrDownCel.Split(":")(1)
                If StrValue = Convert.ToString(WorkbookView.ActiveWorksheet.Cells(StrDownCel.Split(":")(0)).Value) Then
                    mReturnString = ""
                Else
                    mReturnString = "当前打开的文件和模板标识不匹配！请打开 " & mSheetDesign(7).Split("：")(1).Split(":")(0) & " 单元格值为：" & mSheetDesign(7).Split("：")(1).Split(":")(1)
                End If
            Catch ex As Exception

            End Try
        Finally
            ' The lock is released even when a split or the cell read throws.
            WorkbookView.ReleaseLock()
        End Try
        Return mReturnString
    End Function

    Private Sub frmBillExcell_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave

    End Sub

    ''' <summary>
    ''' Sets toolbar and menu visibility from mType before the first show, so mType must be set
    ''' before the form loads. "read" and "file" hide only approval and config items and leave the
    ''' other buttons as designed; an unknown mode changes nothing here.
    ''' </summary>
    Private Sub frmBillExcell_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''init
        mUserID = sysParams(1)
        Select Case mType
            ' Entry mode shows the open and modify buttons, hides approval and config menu items,
            ' leaves only the date item, and moves ToolStripButton1 to the right end.
            Case "new"
                ToolStripButtonExcel.Visible = True
                ToolStripSeparator1.Visible = False
                ToolStripButton2.Visible = False
                ToolStripButton3.Visible = False
                ToolStripButtonModify.Visible = True
                ToolStripSeparator4.Visible = True
                ToolStripSeparator5.Visible = True
                ToolStripButtonAgree.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripButtonNo.Visible = False
                ToolStripSeparator8.Visible = False
                ToolStripButton8.Visible = False
                ToolStripSeparator6.Visible = False
                ToolStripButton6.Visible = False
                ToolStripLabel1.Visible = False
                ToolStripComboBox1.Visible = False
                ToolStripButton1.Visible = True
                ToolStripButton1.Alignment = ToolStripItemAlignment.Right
                InidataToolStripMenuItem.Visible = False
                SelToolStripMenuItem.Visible = False
                ProcessToolStripMenuItem.Visible = False
                ComdataToolStripMenuItem.Visible = False
                DateToolStripMenuItem.Visible = True
            ' The design modes show the Sel, Process, Comdata and Inidata menu items with a hint
            ' label, and hide the date item and the modify button.
            Case "design", "newdesign", "modify"
                ToolStripButtonExcel.Visible = True
                ToolStripSeparator1.Visible = True
                ToolStripLabel1.Text = "点击右键菜单可以进行 选取配置、初始值配置、流程配置"
                ToolStripLabel1.Visible = True
                ToolStripButton2.Visible = True
                ToolStripButton3.Visible = True
                ToolStripButtonModify.Visible = False
                ToolStripSeparator4.Visible = False
                ToolStripButton7.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripButton5.Visible = False
                ToolStripButtonAgree.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripButtonNo.Visible = False
                ToolStripSeparator8.Visible = False
                ToolStripButton8.Visible = False
                ToolStripSeparator6.Visible = False
                ToolStripButton6.Visible = False
                ToolStripComboBox1.Visible = False
                SelToolStripMenuItem.Visible = True
                ProcessToolStripMenuItem.Visible = True
                ComdataToolStripMenuItem.Visible = True
                DateToolStripMenuItem.Visible = False
                InidataToolStripMenuItem.Visible = True

            ' Audit mode shows the Agree and No buttons, the label and ToolStripComboBox1, and
            ' hides file opening and every context config item.
            Case "audit"
                ToolStripButtonExcel.Visible = False
                ToolStripSeparator1.Visible = False
                ToolStripButton2.Visible = False
                ToolStripButton3.Visible = False
                ToolStripSeparator4.Visible = False
                ToolStripButton7.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripButton5.Visible = False
                ToolStripButtonAgree.Visible = True
                ToolStripSeparator5.Visible = False
                ToolStripButtonNo.Visible = True
                ToolStripSeparator8.Visible = False
                ToolStripButton8.Visible = False
                ToolStripSeparator6.Visible = False
                ToolStripButton6.Visible = False
                ToolStripLabel1.Visible = True
                ToolStripComboBox1.Visible = True

                InidataToolStripMenuItem.Visible = False
                SelToolStripMenuItem.Visible = False
                ProcessToolStripMenuItem.Visible = False
                ComdataToolStripMenuItem.Visible = False
                DateToolStripMenuItem.Visible = False
            Case "read"
                ToolStripButtonAgree.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripButtonNo.Visible = False
                ToolStripSeparator8.Visible = False
                ToolStripButton8.Visible = False
                ToolStripSeparator6.Visible = False
                ToolStripButton6.Visible = False
                ToolStripLabel1.Visible = False
                ToolStripComboBox1.Visible = False
                InidataToolStripMenuItem.Visible = False
                SelToolStripMenuItem.Visible = False
                ProcessToolStripMenuItem.Visible = False
                ComdataToolStripMenuItem.Visible = False
                DateToolStripMenuItem.Visible = False
            Case "file"
                ToolStripButtonAgree.Visible = False
                ToolStripSeparator5.Visible = False
                ToolStripButtonNo.Visible = False
                ToolStripSeparator8.Visible = False
                ToolStripButton8.Visible = False
                ToolStripSeparator6.Visible = False
                ToolStripButton6.Visible = False
                ToolStripLabel1.Visible = False
                ToolStripComboBox1.Visible = False
                InidataToolStripMenuItem.Visible = False
                SelToolStripMenuItem.Visible = False
                ProcessToolStripMenuItem.Visible = False
                ComdataToolStripMenuItem.Visible = False
                DateToolStripMenuItem.Visible = False
            Case Else
        End Select
        ' PictureBox2 covers the form while a template or bill loads; a new template loads nothing.
        If mType = "newdesign" Then PictureBox2.Visible = False
        ' Every mode gets the same context menu; which of its items show was decided above.
        WorkbookView.ContextMenuStrip = ContextMenuStripExcel
    End Sub

    ''选择区域确定
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' A header needs a range, not a single cell, so both an empty selection and one without
        ' ":" are refused.
        If TextBoxSel.Text.Trim = "" Then
            MsgBox("请先选择完整的一行表头！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        If TextBoxSel.Text.IndexOf(":") = -1 Then
            MsgBox("当前只选择了一列，请一行多列表头！", MsgBoxStyle.Information, "系统提示")
            Exit Sub
        End If
        Try
            TextBoxQY.Text = TextBoxSel.Text
            ' Row numbers are taken by deleting every non-digit from each end of the range.
            ' TextBox4 gets the row after the larger one: "B3:F3" gives 3 and 3, so 4; "B3:F5"
            ' gives 6.
            Dim s As String() = TextBoxSel.Text.Trim.Split(":")
            Dim str0 As String = s(0)
            Dim str1 As String = s(1)
            For i As Integer = 1 To str0.Length
                If Not IsNumeric(Mid(s(0), i, 1)) Then
                    str0 = str0.Replace(Mid(s(0), i, 1), "")
                End If
            Next
            For i As Integer = 1 To str1.Length
                If Not IsNumeric(Mid(s(1), i, 1)) Then
                    str1 = str1.Replace(Mid(s(1), i, 1), "")
                End If
            Next
            If CInt(str0) >= CInt(str1) Then
                Me.TextBox4.Text = (CInt(str0) + 1).ToString
            Else
                Me.TextBox4.Text = (CInt(str1) + 1).ToString
            End If
            ' getQYfield returns "|"-separated entries with at least three ":"-parts; the second
            ' and third become one "x|y" item, and blank entries are skipped.
            Dim StrP As String = getQYfield()
            Me.ComboBox1.Items.Clear()
            For Each StrSS As String In StrP.Split("|")
                If Not StrSS.Trim = "" Then
                    Me.ComboBox1.Items.Add(StrSS.Split(":")(1) & "|" & StrSS.Split(":")(2))
                End If
            Next
            ' This item is always added last, so SelectedIndex 0 is valid even when getQYfield
            ' yields nothing.
            ComboBox1.Items.Add("指定行：")
            ComboBox1.Tag = ""
            ComboBox1.SelectedIndex = 0
            Me.ComboBox2.Text = "为空"
            Me.ComboBox2.Items.Clear()
            Me.ComboBox2.Items.Add("为空")
            ' LinkLabel1 is enabled only when every step succeeds. Any exception, such as CInt on
            ' an end with no digits, leaves it unchanged, though TextBoxQY has already been set.
            LinkLabel1.Enabled = True
        Catch ex As Exception

        End Try

    End Sub
    ''将选择的地址转化为列名顺序的字符，和表头的修改有关系
    ''如果有选择B20:DA20,获取出来就是 B20,C20....DA20
    Function getEX_AZ(ByVal QY As String) As String
        ' Walks the column list A..AZ, starting to collect at the first column and stopping at the
        ' last, and appends the first part's row to each; the result ends with "|". Trace for
        ' "B20:E20": the row is "20", the start is "B" and the end "E", so B starts the list, C
        ' and D follow, and E is added before stopping, giving "B20|C20|D20|E20|".
        Dim rStr As String = ""
        Try
            Dim i, j As Integer
            Dim Str1 As String
            Dim xstr As String
            Dim QYArray() As String = QY.Trim.Split(":")
            Dim ExStr As String = QYArray(0)
            For i = 1 To QYArray(0).Length
                If Not IsNumeric(Mid(QYArray(0), i, 1)) Then
                    ExStr = ExStr.Replace(Mid(QYArray(0), i, 1), "")
                End If
            Next

            Dim mCel() As String = "A|B|C|D|E|F|G|H|I|J|K|L|M|N|O|P|Q|R|S|T|U|V|W|X|Y|Z|AA|AB|AC|AD|AE|AF|AG|AH|AI|AJ|AK|AL|AM|AN|AO|AP|AQ|AR|AS|AT|AU|AV|AW|AX|AY|AZ|".Split("|")
            j = 0
            i = 0
            ' The first part's row digits are removed from both ends, so xstr is a bare column
            ' only when the end has the same row as the start.
            Str1 = QYArray(0).Replace(ExStr, "")
            xstr = QYArray(1).Replace(ExStr, "")
            Dim AAStr As String = ""
            ' The append-if-started step runs before the stop test, so the end column is included.
            ' The start test runs after it, so "B20:B20", or an end column before the start, gives
            ' "". An end column outside the list never matches and the walk runs to the end of the
            ' list.
            For Each mStr As String In mCel
                If Not AAStr = "" Then
                    AAStr += mStr & ExStr & "|"
                End If
                If mStr = xstr Then Exit For
                If Str1 = mStr Then
                    AAStr += mStr & ExStr & "|"
                End If
                i = i + 1
            Next
            rStr = AAStr
        Catch ex As Exception

        End Try
        ' Any exception, such as a range without ":", returns "".
        Return rStr
    End Function

End Class
