' Edits the display fields and query fields of one UI, stored in TB_FIELD and TB_QUERY and keyed
' by mUIID. ini_DVMtList and ini_DVQuery set up the grid columns once. The two BindData methods
' then fill the grids, and only after a bind are the column widths applied, through mBooSize. The
' read-only columns of DVMtList are edited by placing a combo box over the double-clicked cell and
' writing the choice back; clicking or entering a cell removes it. Button5 saves by deleting the
' UIID's TB_FIELD rows and inserting the grid. When no TB_FIELD rows exist, they are generated
' from ComboBoxField items and the SQL in texteditor1, then reloaded.
Imports DBBase.AppDB
Imports DBBase.modBase
Imports iExcel.modBas
Imports iExcel.modFunction
Imports DBBase.Tree
Imports System.Windows.Forms
Imports DBBase
Imports System.Data
Partial Public Class DataConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Key of the UI being edited; every query and delete here filters by it, and every saved or
    ''' generated row is tagged with it, with single quotes doubled before it goes into SQL.
    ''' </summary>
    Public mUIID As String
    ''' <summary>
    ''' Only getTableFieldTrip uses this connection; it opens it for one schema read, and its
    ''' Finally leaves it closed between calls.
    ''' </summary>
    Dim conn As System.Data.OleDb.OleDbConnection

    ''' <summary>
    ''' Its text is taken as the UI's SQL: DVMtList_BindData does nothing while it is blank, and
    ''' auto-generation checks whether each field name appears in it.
    ''' </summary>
    Friend WithEvents texteditor1 As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents Button5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ComboBoxField As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxType As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxYN As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxColor As System.Windows.Forms.ComboBox
    Friend WithEvents DVMtList As System.Windows.Forms.DataGridView
    Friend WithEvents DVQuery As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Refilled by DVMtList_BindData with the name of every field whose BF_VISUAL is Y, each
    ''' followed by "|".
    ''' </summary>
    Friend WithEvents ComboBoxChartField As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Fills a toolbar combo with Table's column names from the OLE DB schema, after one blank
    ''' first entry. With booLang each entry becomes "name|text", the text coming from
    ''' getSigleFiledLang. A failure shows the stack trace in a message box, and the combo may then
    ''' hold only part of the list.
    ''' </summary>
    Private Sub getTableFieldTrip(ByVal Table As String, ByVal ComBox As System.Windows.Forms.ToolStripComboBox, Optional ByVal booLang As Boolean = False)
        Try
            conn.Open()
            ComBox.Items.Clear()
            ComBox.Items.Add("")
            ' The restriction array is catalog, schema, table; leaving the first two Nothing
            ' matches the table name in any catalog or schema.
            Dim dt As DataTable = conn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Table})
            Dim row As DataRow
            For Each row In dt.Rows
                If Not booLang Then '不包含语言 
                    ComBox.Items.Add(row("COLUMN_NAME").ToString())
                Else
                    ComBox.Items.Add(row("COLUMN_NAME").ToString() & "|" & getSigleFiledLang(row("COLUMN_NAME").ToString()))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.StackTrace, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            If conn.State = ConnectionState.Open Then conn.Close()
        End Try
    End Sub

    '初始化 DVMtList
    Private Sub ini_DVMtList()
        ' Acts as a run-once guard. On a grid with no columns, Columns.Item(0) throws and the
        ' empty Catch lets setup go on. A grid that already has columns exits, so a second call
        ' does not add another eleven.
        Try
            If DVMtList.Columns.Item(0) IsNot Nothing Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        With DVMtList
            .AutoSize = False
            .AllowUserToAddRows = True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            .BorderStyle = BorderStyle.None
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .BackgroundColor = Color.White
            .DefaultCellStyle.SelectionBackColor = Color.SpringGreen
            .DefaultCellStyle.SelectionForeColor = Color.FromArgb(44, 90, 154)
            ' Eleven text columns, in the order DVMtList_BindData adds values and Button5_Click
            ' reads them: ID, name, type, visible, width, back color, fore color, bold, format,
            ' index, language.
            .Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn})
            .Columns(0).Name = "ID"
            .Columns(1).Name = "字段名"
            .Columns(2).Name = "字段类型"
            .Columns(3).Name = "是否可见"
            .Columns(4).Name = "宽度"
            .Columns(5).Name = "背景颜色"
            .Columns(6).Name = "文字颜色"
            .Columns(7).Name = "加粗"
            .Columns(8).Name = "格式化"
            .Columns(9).Name = "排序"
            .Columns(10).Name = "字段语言"
            ' Name, type, visible, colors and bold are read-only because they change through the
            ' combo boxes placed over the cell on double-click; width, format, index and language
            ' are typed straight in.
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = False
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = True
            .Columns(8).ReadOnly = False
            .Columns(9).ReadOnly = False
            .Columns(10).ReadOnly = False
        End With
    End Sub
    ''' <summary>
    ''' False until a bind has run, so setWidth and setDVQueryWidth do nothing before the grids are
    ''' filled; both binds set it and both width methods share it.
    ''' </summary>
    Private mBooSize As Boolean
    ''' <summary>
    ''' Sizes columns as fractions of the grid's current width. A 720-pixel grid gives 120 for name,
    ''' 80 each for type and format, 60 for each of columns 3 to 7, 45 for index and 90 for
    ''' language, 715 in all, with ID hidden.
    ''' </summary>
    Private Sub setWidth()
        If Not mBooSize Then Exit Sub
        With DVMtList
            .Columns(0).Visible = False
            .Columns(1).Width = CInt(.Width / 6)
            .Columns(2).Width = CInt(.Width / 9)
            .Columns(3).Width = CInt(.Width / 12)
            .Columns(4).Width = CInt(.Width / 12)
            .Columns(5).Width = CInt(.Width / 12)
            .Columns(6).Width = CInt(.Width / 12)
            .Columns(7).Width = CInt(.Width / 12)
            .Columns(8).Width = CInt(.Width / 9)
            .Columns(9).Width = CInt(.Width / 16)
            .Columns(10).Width = CInt(.Width / 8)
        End With
    End Sub
    ''' <summary>
    ''' Loads the TB_FIELD rows for mUIID into DVMtList in BF_INDEX order and rebuilds
    ''' ComboBoxChartField. Needs the eleven columns from ini_DVMtList, since each row is added as
    ''' eleven values.
    ''' </summary>
    Private Sub DVMtList_BindData()
        If texteditor1.Text.Trim = "" Then Exit Sub
        Dim irow As Integer = 0
        Dim mSQL As String = "select * from TB_FIELD where BF_UIID='" & Replace(mUIID, "'", "''") & "' order by BF_INDEX"
        Dim ds As DataSet = AppDB.getDataSet(sysParams, mSQL, G_WS)
        Dim dr As DataRow
        DVMtList.Rows.Clear()
        ComboBoxChartField.Items.Clear()
        If ds.Tables(0).Rows.Count > 0 Then
            dr = ds.Tables(0).Rows(0)
            For Each dr In ds.Tables(0).Rows
                DVMtList.Rows.Add(dr("BF_ID").ToString, dr("BF_NAME").ToString, dr("BF_TYPE").ToString, dr("BF_VISUAL").ToString, dr("BF_WIDTH").ToString, dr("BF_BACKCOLOR").ToString, dr("BF_FORECOLOR").ToString, dr("BF_BOLD").ToString, dr("BF_FORMAT").ToString, dr("BF_INDEX").ToString, dr("BF_LANG_GB").ToString)
                ' irow tracks the row just added, because the grid was cleared first. The stored
                ' color names are turned back into colors with Color.FromName to tint that row's
                ' color cells.
                If dr("BF_BACKCOLOR").ToString <> "" Then DVMtList.Rows.Item(irow).Cells(5).Style.BackColor = System.Drawing.Color.FromName(dr("BF_BACKCOLOR").ToString)
                If dr("BF_FORECOLOR").ToString <> "" Then DVMtList.Rows.Item(irow).Cells(6).Style.ForeColor = System.Drawing.Color.FromName(dr("BF_FORECOLOR").ToString)
                If dr("BF_BOLD").ToString = "Y" Then
                    ' Only the bold cell itself is drawn bold, as a preview of the setting.
                    DVMtList.Rows.Item(irow).Cells(7).Style.Font = New System.Drawing.Font("宋体", 9, FontStyle.Bold)
                End If
                If dr("BF_VISUAL").ToString = "Y" Then ComboBoxChartField.Items.Add(dr("BF_NAME").ToString & "|")
                irow = irow + 1
            Next
        Else  '如果没有配置字段，自动生成，然后再加载
            ' Builds one new row per ComboBoxField item. Each entry is "column〓value", and the
            ' part of the item text before "|" is taken as the field name.
            Try
                Dim s1(,) As String = Nothing
                Dim iIndex As Integer = 0
                Dim iPos As Integer = 0
                For jj As Integer = 0 To ComboBoxField.Items.Count - 1
                    ' Selecting each item in turn is how its text is read through
                    ' ComboBoxField.Text.
                    ComboBoxField.SelectedIndex = jj
                    ' Sized on the first pass to one row per item with ten values; with no items
                    ' the loop never runs and s1 stays Nothing.
                    If jj = 0 Then ReDim s1(ComboBoxField.Items.Count - 1, 9)
                    s1(jj, 0) = "BF_UIID〓" & mUIID
                    s1(jj, 1) = "BF_NAME〓" & ComboBoxField.Text.Trim.Split("|")(0)
                    s1(jj, 2) = "BF_TYPE〓Text"

                    ' A case-insensitive substring search of the SQL text. The hit position
                    ' becomes BF_INDEX, so generated fields sort in the order they appear in the
                    ' SQL. For "select code, name from t", code gets 7 and name gets 13, and a
                    ' field not found gets -1 and sorts ahead of both.
                    iPos = texteditor1.Text.ToLower.IndexOf(ComboBoxField.Text.Trim.Split("|")(0).ToLower)
                    If iPos > -1 Then  '如果在sql中找到字段，则可见
                        s1(jj, 3) = "BF_VISUAL〓Y"
                        iIndex += 1
                    Else
                        ' Fields not found in the SQL get the third visibility value, which column
                        ' 3's editor offers beside Y and N.
                        s1(jj, 3) = "BF_VISUAL〓排除"
                    End If

                    s1(jj, 4) = "BF_WIDTH〓8"
                    s1(jj, 5) = "BF_BACKCOLOR〓white"
                    s1(jj, 6) = "BF_FORECOLOR〓black"
                    s1(jj, 7) = "BF_BOLD〓N"
                    s1(jj, 8) = "BF_ALIGN〓normal"
                    s1(jj, 9) = "BF_INDEX〓" & iPos
                Next
                Call AddNew(sysParams, "TB_FIELD", "BF_ID", s1, True, G_WS)
                ' This reloads the rows just made. With no field to make them from, nothing was
                ' added and a reload would only come back here.
                If s1 IsNot Nothing Then DVMtList_BindData()
                ' The reload above has already set mBooSize and the widths, so the rest is
                ' skipped. On failure the Catch logs and falls through to size an empty grid.
                Exit Sub
            Catch ex As Exception
                ApplicationLog.WriteToFile(sysParams, ex, "TB_FIELDAdd New", Nothing)
            End Try
        End If
        mBooSize = True
        setWidth()
    End Sub

    ''' <summary>
    ''' Any click removes whatever combo editor was placed on the grid, so an overlay does not stay
    ''' behind after the user moves on.
    ''' </summary>
    Private Sub DVMtList_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVMtList.CellClick

        Try
            DVMtList.Controls.Clear()
        Catch ex As Exception
        End Try
    End Sub
    '点击单元格触发事件，开始编辑
    Private Sub DVMtList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVMtList.CellDoubleClick
        Try
            ' The last row is the new-row placeholder, since AllowUserToAddRows is set, so it gets
            ' no editor.
            If e.RowIndex = DVMtList.RowCount - 1 Then
                DVMtList.Controls.Clear()
                Exit Sub
            End If
            If e.ColumnIndex = 5 Or e.ColumnIndex = 6 Then
                ' Tag is non-Nothing while the cell's current value is loaded into the editor, so
                ' ComboBoxColor_SelectedIndexChanged ignores that change; clearing Tag afterwards
                ' lets a real pick write back.
                ComboBoxColor.Tag = ""
                DVMtList.Controls.Clear()
                ' The editor takes the cell's on-screen rectangle and becomes a child of the grid,
                ' so it sits exactly over the cell being edited.
                ComboBoxColor.Bounds = DVMtList.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                ComboBoxColor.Visible = True
                ComboBoxColor.Text = DVMtList.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                DVMtList.Controls.Add(ComboBoxColor)
                Me.ComboBoxColor.Tag = Nothing
                Exit Sub
            End If
            If e.ColumnIndex = 3 Or e.ColumnIndex = 7 Then
                ComboBoxYN.Tag = ""
                ' The visibility column also offers 排除, the value auto-generation gives fields
                ' missing from the SQL; the bold column takes only Y or N.
                If e.ColumnIndex = 3 Then
                    ComboBoxYN.Items.Clear()
                    ComboBoxYN.Items.Add("Y")
                    ComboBoxYN.Items.Add("N")
                    ComboBoxYN.Items.Add("排除")
                Else
                    ComboBoxYN.Items.Clear()
                    ComboBoxYN.Items.Add("Y")
                    ComboBoxYN.Items.Add("N")
                End If
                DVMtList.Controls.Clear()
                ComboBoxYN.Bounds = DVMtList.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                ComboBoxYN.Visible = True
                ComboBoxYN.Text = DVMtList.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                DVMtList.Controls.Add(ComboBoxYN)
                Me.ComboBoxYN.Tag = Nothing
            ElseIf e.ColumnIndex = 2 Then
                ' The type and name editors are loaded with the same Tag pattern as the color
                ' editor.
                ComboBoxType.Tag = ""
                DVMtList.Controls.Clear()
                ComboBoxType.Bounds = DVMtList.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                ComboBoxType.Visible = True
                ComboBoxType.Text = DVMtList.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                DVMtList.Controls.Add(ComboBoxType)
                Me.ComboBoxType.Tag = Nothing
            ElseIf e.ColumnIndex = 1 Then
                ComboBoxField.Tag = ""
                DVMtList.Controls.Clear()
                Me.ComboBoxField.Bounds = DVMtList.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                Me.ComboBoxField.Visible = True
                Me.ComboBoxField.Text = DVMtList.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                Me.DVMtList.Controls.Add(Me.ComboBoxField)
                Me.ComboBoxField.Tag = Nothing
            Else
                ' Double-clicking any other column hides every overlay editor; those columns are
                ' edited in place.
                Me.ComboBoxColor.Visible = False
                Me.ComboBoxYN.Visible = False
                Me.ComboBoxField.Visible = False
                Me.ComboBoxType.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Entering a cell, by mouse or keyboard, also removes any overlay editor from the grid.
    ''' </summary>
    Private Sub DVMtList_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVMtList.CellEnter
        Try
            DVMtList.Controls.Clear()
        Catch ex As Exception
        End Try
    End Sub
    '填充颜色名称到ComBoBox
    Private Sub filllistboxwithcolors()
        ' Owner drawing lets ComboBoxColor_DrawItem show each name as a color swatch, and
        ' DropDownList keeps the user to the listed names.
        Me.ComboBoxColor.DrawMode = DrawMode.OwnerDrawFixed
        Me.ComboBoxColor.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxColor.ItemHeight = 15
        Me.ComboBoxColor.BeginUpdate()
        Me.ComboBoxColor.Items.Clear()
        ' 是用颜色名字作为填充，而不是其他构造函数否则比较难于实现查询。
        For Each kc As System.Reflection.PropertyInfo In GetType(System.Drawing.Color).GetProperties(System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Static)
            Me.ComboBoxColor.Items.Add(kc.Name)
        Next
        Me.ComboBoxColor.EndUpdate()
    End Sub
    Private Sub ComboBoxColor_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBoxColor.DrawItem
        ' An index below zero means there is no item to draw.
        If e.Index < 0 Then
            Exit Sub
        End If
        Dim r As System.Drawing.Rectangle = e.Bounds
        If (e.State And DrawItemState.Selected) Then
            e.Graphics.FillRectangle(System.Drawing.SystemBrushes.Highlight, r)
        Else
            e.Graphics.FillRectangle(SystemBrushes.Window, r)
        End If
        Dim s As String = CStr(Me.ComboBoxColor.Items(e.Index))
        Dim b As New System.Drawing.SolidBrush(Drawing.Color.FromName(s))
        ' The swatch is inset 16 pixels at each side and 2 at top and bottom, so a 100 by 15 item
        ' gets a 68 by 11 swatch framed in black.
        r.Inflate(-16, -2)
        e.Graphics.FillRectangle(b, r)
        e.Graphics.DrawRectangle(System.Drawing.Pens.Black, r)
        b.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the chosen color name into the current cell and hides the editor. Column 5 sets the
    ''' cell's back color; otherwise, in practice column 6, the only other column this editor is
    ''' placed over, it sets the text color. The selection colors are set too, so the color still
    ''' shows while the row is selected under the SpringGreen highlight.
    ''' </summary>
    Private Sub ComboBoxColor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxColor.SelectedIndexChanged
        Try
            ' Skips the change made while the double-click handler loads the editor, when Tag is
            ' non-Nothing.
            If ComboBoxColor.Tag IsNot Nothing Then Exit Sub
            If DVMtList.CurrentCell.ColumnIndex = 5 Then
                DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Value = ComboBoxColor.Text
                DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Style.BackColor = Color.FromName(ComboBoxColor.Text)
                DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Style.SelectionBackColor = Color.FromName(ComboBoxColor.Text)
            Else
                DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Value = ComboBoxColor.Text
                DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Style.ForeColor = Color.FromName(ComboBoxColor.Text)
                DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Style.SelectionForeColor = Color.FromName(ComboBoxColor.Text)
            End If
            ComboBoxColor.Visible = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes DVMtList back to TB_FIELD for mUIID, with the button disabled while it runs.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '保存数据
        Button5.Enabled = False
        Try
            ' Saving replaces the whole set. Once the insert data is built, every TB_FIELD row for
            ' this mUIID is deleted and the grid is inserted again, so an empty grid leaves this
            ' UIID with no field rows.
            If DVMtList.RowCount = 0 Then
                AppDB.DelData(sysParams, "TB_FIELD", "", "", False, " and BF_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
                Exit Sub
            End If
            Dim s1(,) As String = Nothing
            ' One row per grid row except the new-row placeholder, with twelve values each. A grid
            ' with three rows plus the placeholder has Rows.Count 4, giving s1(2, 11). A row with
            ' no name leaves its entries Nothing.
            ReDim Preserve s1(DVMtList.Rows.Count - 2, 11)
            Dim sExt As String
            For i As Integer = 0 To DVMtList.Rows.Count - 2
                If DVMtList.Rows(i).Cells(1).Value IsNot Nothing Then
                    sExt = ""
                    Try
                        ' The format cell may hold no value, so its read is guarded and falls back
                        ' to "".
                        sExt = DVMtList.Rows(i).Cells(8).Value.ToString
                    Catch ex As Exception
                    End Try
                    s1(i, 0) = "BF_UIID〓" & mUIID
                    ' The other cells are read without a guard. If one throws, the outer Catch
                    ' reports it before the delete below runs, so the stored rows stay as they
                    ' were.
                    s1(i, 1) = "BF_NAME〓" & DVMtList.Rows(i).Cells(1).Value.ToString
                    s1(i, 2) = "BF_TYPE〓" & DVMtList.Rows(i).Cells(2).Value.ToString
                    s1(i, 3) = "BF_VISUAL〓" & DVMtList.Rows(i).Cells(3).Value.ToString
                    s1(i, 4) = "BF_WIDTH〓" & DVMtList.Rows(i).Cells(4).Value.ToString
                    s1(i, 5) = "BF_BACKCOLOR〓" & DVMtList.Rows(i).Cells(5).Value.ToString
                    s1(i, 6) = "BF_FORECOLOR〓" & DVMtList.Rows(i).Cells(6).Value.ToString
                    s1(i, 7) = "BF_BOLD〓" & DVMtList.Rows(i).Cells(7).Value.ToString
                    ' Alignment has no grid column and is always saved as normal.
                    s1(i, 8) = "BF_ALIGN〓normal"
                    s1(i, 9) = "BF_FORMAT〓" & sExt
                    s1(i, 10) = "BF_INDEX〓" & DVMtList.Rows(i).Cells(9).Value.ToString
                    s1(i, 11) = "BF_LANG_GB〓" & DVMtList.Rows(i).Cells(10).Value.ToString
                End If
            Next
            AppDB.DelData(sysParams, "TB_FIELD", "", "", False, " and BF_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
            Call AddNew(sysParams, "TB_FIELD", "BF_ID", s1, True, G_WS)
            MsgBox("应用保存成功!", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            ShowStandardError(ex, "Button5_Click")
        End Try
        Button5.Enabled = True
    End Sub
    ''' <summary>
    ''' Sets up DVQuery once with nine columns, guarded the same way as ini_DVMtList. Only index and
    ''' language are typed in; the data source ID column is kept but hidden.
    ''' </summary>
    Private Sub ini_DVQuery()
        Try
            If DVQuery.Columns.Item(0) IsNot Nothing Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        With DVQuery
            .AutoSize = False
            .AllowUserToAddRows = True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            .BorderStyle = BorderStyle.None
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .BackgroundColor = Color.White
            .DefaultCellStyle.SelectionBackColor = Color.SpringGreen
            .DefaultCellStyle.SelectionForeColor = Color.FromArgb(44, 90, 154)
            .Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn, New System.Windows.Forms.DataGridViewTextBoxColumn})
            .Columns(0).Name = "ID"
            .Columns(1).Name = "字段名"
            .Columns(2).Name = "字段类型"
            .Columns(3).Name = "比较符"
            .Columns(4).Name = "控件类型"
            .Columns(5).Name = "辅助数据源"
            .Columns(6).Name = "辅助数据源ID"
            .Columns(7).Name = "排序"
            .Columns(8).Name = "字段语言"
            .Columns(1).ReadOnly = True
            .Columns(2).ReadOnly = True
            .Columns(3).ReadOnly = True
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).Visible = False
            .Columns(7).ReadOnly = False
            .Columns(8).ReadOnly = False
        End With
    End Sub
    ''' <summary>
    ''' Each of the seven shown columns takes a seventh of the grid's width, 100 pixels each at 700,
    ''' which fills the grid; column 6 stays hidden and unsized.
    ''' </summary>
    Private Sub setDVQueryWidth()
        If Not mBooSize Then Exit Sub
        With DVQuery
            .Columns(0).Visible = False
            .Columns(1).Width = CInt(.Width / 7)
            .Columns(2).Width = CInt(.Width / 7)
            .Columns(3).Width = CInt(.Width / 7)
            .Columns(4).Width = CInt(.Width / 7)
            .Columns(5).Width = CInt(.Width / 7)
            .Columns(7).Width = CInt(.Width / 7)
            .Columns(8).Width = CInt(.Width / 7)
        End With
    End Sub
    ''' <summary>
    ''' Loads the TB_QUERY rows for mUIID into DVQuery in BQ_INDEX order. Unlike DVMtList_BindData,
    ''' it does not check the SQL text and generates nothing when no rows exist, but it still sets
    ''' mBooSize and the widths.
    ''' </summary>
    Private Sub DVQuery_BindData()
        '查询字段
        Dim irow As Integer = 1
        Dim mSQL As String = "select * from TB_QUERY where BQ_UIID='" & Replace(mUIID, "'", "''") & "' order by BQ_INDEX"
        Dim ds As DataSet = AppDB.getDataSet(sysParams, mSQL, G_WS)
        DVQuery.Rows.Clear()
        Dim dr As DataRow
        If ds.Tables(0).Rows.Count > 0 Then
            dr = ds.Tables(0).Rows(0)
            For Each dr In ds.Tables(0).Rows
                Dim sLang As String = dr("BQ_LANG_GB").ToString
                ' An empty stored language is filled from get_Lang for display; it is not written
                ' back here.
                If sLang = "" Then sLang = get_Lang(dr("BQ_FIELD").ToString, mUIID, "TB_QUERY")
                DVQuery.Rows.Add(dr("BQ_ID").ToString, dr("BQ_FIELD").ToString, dr("BQ_FIELD_TYPE").ToString, dr("BQ_COMPARE").ToString, dr("BQ_CONTROL_TYPE").ToString, dr("BQ_DATA_TYPE").ToString, dr("BQ_DATA_TYPEID").ToString, dr("BQ_INDEX").ToString, sLang)
                irow = irow + 1
            Next
        End If
        mBooSize = True
        setDVQueryWidth()
    End Sub

End Class
