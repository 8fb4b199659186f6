' Edits three sets of stored settings for the screen whose ID is in mUIID: the add/edit field
' layout in TB_NEW (grid DVNew), the delete statements in TB_DEL (grid DVDel), and the base select
' statement with its role options in TB_SQL. Each grid's BindData method clears the grid, refills
' it in stored index order, fills the header combos from the first row, and then sets mBooSize so
' its width routine may resize columns. DVNew cells are edited by placing a shared combo box over
' the double-clicked cell. Saved values go to AppDB as "column〓value" strings. Button1 saves
' through Button2 and then runs the select into the main data screen.
Imports DBBase
Partial Public Class DataConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' When set, Button1 loads the query result into this form's DVData and refreshes it; when
    ''' Nothing, Button1 only saves.
    ''' </summary>
    Public mfrmMainBasicData As frmMainBasicData

    Friend WithEvents tabControlMain As System.Windows.Forms.TabControl
    Friend WithEvents Button2 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Shown over the data-type cell only for rows whose control type is FixedValue.
    ''' </summary>
    Friend WithEvents ComboBoxParams As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxNewTable As System.Windows.Forms.ToolStripComboBox
    ''' <summary>
    ''' Loaded from the first TB_NEW row's BN_OBJECT_KEY; Button15 refuses to add rows while it is
    ''' blank.
    ''' </summary>
    Friend WithEvents ComboBoxNewKey As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ComboBoxModfield As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ComboBoxNewControl As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxNewField As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Supplies the quoted value in the where clause of the delete statement built by
    ''' ComboBoxDelField_SelectedIndexChanged.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' This combo and ComboBoxDelField are read from the first TB_DEL row on load and are written
    ''' into every row on save.
    ''' </summary>
    Friend WithEvents ComboBoxDelTable As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ComboBoxDelField As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Button31 As System.Windows.Forms.ToolStripButton
    Friend WithEvents DVDel As System.Windows.Forms.DataGridView
    Friend WithEvents TextEditorControlDel As ICSharpCode.TextEditor.TextEditorControl
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Button2 saves this box's Tag, not its Checked state, as BS_ROlE_ACTIVE; a Nothing Tag makes
    ''' the save throw inside its Try, and the error is shown.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Saved as BS_ROlE_HSS; ComboBox2 is saved as BS_ROlE_PROJ, ComboBoxObjectDept as BS_ROlE_DEPT
    ''' and ComboBox4 as BS_ROlE_TEMPLATE.
    ''' </summary>
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxObjectDept As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox

#Region "新增修改配置"
    ''' <summary>
    ''' Hides the ID column and sizes the rest as fractions of the grid width. For a 1200-pixel
    ''' grid, columns 1–4 get 120, columns 5–7 get 75, column 8 gets 150 and columns 9–12 get 100,
    ''' which is 1255 in total.
    ''' </summary>
    Private Sub setDVNewWidth()
        If mBooSize = False Then Exit Sub
        With DVNew
            .Columns.Item(0).Visible = False
            .Columns.Item(1).Width = .Width / 10
            .Columns.Item(2).Width = .Width / 10
            .Columns.Item(3).Width = .Width / 10
            .Columns.Item(4).Width = .Width / 10
            .Columns.Item(5).Width = .Width / 16
            .Columns.Item(6).Width = .Width / 16
            .Columns.Item(7).Width = .Width / 16
            .Columns.Item(8).Width = .Width / 8
            .Columns.Item(9).Width = .Width / 12
            .Columns.Item(10).Width = .Width / 12
            .Columns.Item(11).Width = .Width / 12
            .Columns.Item(12).Width = .Width / 12

        End With
    End Sub

    ''' <summary>
    ''' Column order of the added rows: ID, field, field name, field type, control type, data type,
    ''' data type ID, empty, duplicate, format, index, language, modify. The CellDoubleClick cases
    ''' depend on this order.
    ''' </summary>
    Private Sub DVNew_BindData()

        Dim ds As DataSet
        Dim i As Integer = 0
        ' Single quotes in mUIID are doubled so the ID stays inside its string literal.
        Dim sSql As String = "select * from TB_NEW where BN_UIID='" & Replace(mUIID, "'", "''") & "' order by BN_INDEX"
        ds = AppDB.getDataSet(sysParams, sSql, G_WS)

        ' Clearing first keeps a reload from appending duplicate rows.
        Me.DVNew.Rows.Clear()

        If ds.Tables(0).Rows.Count > 0 Then
            Dim mdr2 As DataRow
            mdr2 = ds.Tables(0).Rows(0)
            Dim mLang As String
            For Each mdr2 In ds.Tables(0).Rows
                ' The object key, table and modify-key combos come only from the first row, which
                ' has the lowest BN_INDEX.
                If i = 0 Then
                    Me.ComboBoxNewKey.Text = mdr2("BN_OBJECT_KEY").ToString
                    Me.ComboBoxNewTable.Text = mdr2("BN_OBJECT_TABLE").ToString
                    Me.ComboBoxModfield.Text = mdr2("BN_MODIFY_KEY").ToString

                End If
                mLang = mdr2("BN_LANG_GB").ToString
                '获取语言
                If mLang = "" Then mLang = get_Lang(mdr2("BN_FIELD").ToString, mUIID, "TB_NEW")
                With DVNew.Rows
                    .Add(mdr2("BN_ID").ToString _
                                      , mdr2("BN_FIELD").ToString _
                                      , mdr2("BN_FIELD_NAME").ToString _
                                      , mdr2("BN_FIELD_TYPE").ToString _
                                      , mdr2("BN_CONTROL_TYPE").ToString _
                                      , mdr2("BN_DATA_TYPE").ToString _
                                      , mdr2("BN_DATA_TYPEID").ToString _
                                      , mdr2("BN_EMPTY").ToString _
                                      , mdr2("BN_DUPLICATE").ToString _
                                      , mdr2("BN_FORMAT").ToString _
                                      , mdr2("BN_INDEX").ToString _
                                      , mLang _
                                      , mdr2("BN_MODIFY").ToString)
                    i = i + 1
                End With
            Next
        End If
        ' setDVNewWidth does nothing until this flag is set, so widths are applied only after a
        ' load.
        mBooSize = True
        setDVNewWidth()
    End Sub

    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        DVNew_BindData()
    End Sub

    ''' <summary>
    ''' The new row has these defaults: control Text/TextBox, empty and duplicate Y, modify Y, and
    ''' an index of RowCount - 1 taken before the add. A grid with RowCount 4 gives the index "3".
    ''' </summary>
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        'DVNew 添加行

        If Me.ComboBoxNewTable.Text.Trim = "" Then
            MsgBox("表名不能为空！")
            Exit Sub
        End If
        Me.ErrorProvider1.Clear()
        If Me.ComboBoxNewKey.Text.Trim = "" Then
            MsgBox("字段不能为空！")
            Exit Sub
        End If
        Me.ErrorProvider1.Clear()

        Try
            Me.DVNew.Rows.Add("", "", "", "Text", "TextBox", "", "", "Y", "Y", "", (Me.DVNew.RowCount - 1).ToString, "", "Y")

            ' Errors from adding or moving the current cell are swallowed by the empty Catch.
            Me.DVNew.CurrentCell = Me.DVNew.Rows(Me.DVNew.Rows.Count - 1).Cells(1)

        Catch ex As Exception

        End Try

    End Sub


    Private Sub ComboBoxNewTable_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxNewTable.SelectedIndexChanged
        If ComboBoxNewTable.Tag Is Nothing Then
        End If
    End Sub

    ''' <summary>
    ''' A single click removes any overlay combo hosted in the grid, which closes an open cell
    ''' editor.
    ''' </summary>
    Private Sub DVNew_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVNew.CellClick
        Try
            DVNew.Controls.Clear()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub DVNew_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVNew.CellContentClick

    End Sub

    Private Sub DVNew_CellContentDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVNew.CellContentDoubleClick

    End Sub

    ''' <summary>
    ''' Opens the matching overlay combo for the double-clicked cell. Any exception, such as a
    ''' Nothing cell value at .ToString, is swallowed.
    ''' </summary>
    Private Sub DVNew_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVNew.CellDoubleClick
        Try
            ' The grid's last row gets no editor; the click only removes the overlays.
            If e.RowIndex = (DVNew.RowCount - 1) Then
                DVNew.Controls.Clear()
                Exit Sub
            End If
            ' Cases are offset by one from the column index. Case 0 is column 1 (field), case 1 is
            ' field name, case 2 is field type, case 3 is control type, case 4 is data type, and
            ' cases 6, 7 and 11 are empty, duplicate and modify.
            Select Case e.ColumnIndex - 1
                Case 0
                    ' Tag is "" while the combo is placed and preloaded and goes back to Nothing
                    ' afterward. ComboBoxYN's handler returns while the Tag is not Nothing, so
                    ' preloading is not written back as a choice.
                    Me.ComboBoxNewField.Tag = ""
                    DVNew.Controls.Clear()
                    ' The rectangle is relative to the grid, which fits because the combo is added
                    ' to DVNew.Controls.
                    Me.ComboBoxNewField.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxNewField.Visible = True
                    Me.ComboBoxNewField.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    Me.DVNew.Controls.Add(Me.ComboBoxNewField)
                    Me.ComboBoxNewField.Tag = Nothing

                Case 1
                    Me.ComboBoxField.Tag = ""
                    DVNew.Controls.Clear()
                    Me.ComboBoxField.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxField.Visible = True
                    Me.ComboBoxField.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    Me.DVNew.Controls.Add(Me.ComboBoxField)
                    Me.ComboBoxField.Tag = Nothing
                Case 3
                    Me.ComboBoxNewControl.Tag = ""
                    DVNew.Controls.Clear()
                    Me.ComboBoxNewControl.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxNewControl.Visible = True
                    Me.ComboBoxNewControl.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    Me.DVNew.Controls.Add(Me.ComboBoxNewControl)
                    Me.ComboBoxNewControl.Tag = Nothing
                Case 2 '类型
                    Me.ComboBoxType.Tag = ""
                    DVNew.Controls.Clear()
                    Me.ComboBoxType.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxType.Visible = True
                    Me.ComboBoxType.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    Me.DVNew.Controls.Add(Me.ComboBoxType)
                    Me.ComboBoxType.Tag = Nothing
                Case 4
                    ' Only these three control types get a lookup list. The control type name is
                    ' also the BD_TYPE that getAssData filters on.
                    If DVNew.Item(4, e.RowIndex).Value.ToString = "CombBox" _
                    Or DVNew.Item(4, e.RowIndex).Value.ToString = "SupperCombBox" _
                    Or DVNew.Item(4, e.RowIndex).Value.ToString = "ComboTree" Then
                        getAssData(Me.DVNew.Item(4, e.RowIndex).Value.ToString)

                        Me.ComboBoxAssData.Tag = ""
                        DVNew.Controls.Clear()
                        Me.ComboBoxAssData.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                        ComboBoxAssData.Visible = True
                        Me.ComboBoxAssData.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                        Me.DVNew.Controls.Add(Me.ComboBoxAssData)
                        Me.ComboBoxAssData.Tag = Nothing
                    Else
                        ' A FixedValue control edits its data type through ComboBoxParams instead
                        ' of a lookup list.
                        If DVNew.Item(4, e.RowIndex).Value.ToString = "FixedValue" Then
                            Me.ComboBoxParams.Tag = ""
                            DVNew.Controls.Clear()
                            Me.ComboBoxParams.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                            ComboBoxParams.Visible = True
                            Me.ComboBoxParams.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                            Me.DVNew.Controls.Add(Me.ComboBoxParams)
                            Me.ComboBoxParams.Tag = Nothing
                        Else
                            ' Any other control type has its data type cleared.
                            DVNew.Item(e.ColumnIndex, e.RowIndex).Value = ""

                        End If

                    End If
                Case 6, 7, 11 '选择Y,N
                    Me.ComboBoxYN.Tag = ""
                    DVNew.Controls.Clear()
                    Me.ComboBoxYN.Bounds = Me.DVNew.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, True)
                    ComboBoxYN.Visible = True
                    Me.ComboBoxYN.Text = Me.DVNew.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    Me.DVNew.Controls.Add(Me.ComboBoxYN)
                    Me.ComboBoxYN.Tag = Nothing
                ' Columns for data type ID, format, index and language get no overlay. The overlay
                ' combos are hidden, but they are not removed from the grid.
                Case Else
                    ComboBoxField.Visible = False
                    ComboBoxType.Visible = False
                    ComboBoxCompare.Visible = False
                    ComboBoxControl.Visible = False
                    ComboBoxData.Visible = False
                    ComboBoxTable.Visible = False
                    CBFiled.Visible = False
                    ComboBoxYN.Visible = False
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reloads ComboBoxAssData with TB_ASS_DATA rows of one BD_TYPE. If no DataSet comes back, the
    ''' combo keeps the list it had before.
    ''' </summary>
    Private Sub getAssData(BD_TYPE As String)
        Dim ds As DataSet
        Dim sSQL As String = "SELECT BD_ID,BD_NAME,BD_TYPE from TB_ASS_DATA where BD_TYPE = '" & Replace(BD_TYPE, "'", "''") & "'"
        ds = AppDB.getDataSet(sysParams, sSQL, G_WS)
        If (Not ds Is Nothing) Then
            ' The members come first: binding selects the first source, and the grid takes its
            ' name and ID, not the row object's text.
            Me.ComboBoxAssData.DisplayMember = "BD_NAME"
            Me.ComboBoxAssData.ValueMember = "BD_ID"
            Me.ComboBoxAssData.DataSource = ds.Tables(0)
        End If
    End Sub


#End Region

#Region "删除配置"


    ''' <summary>
    ''' Builds DVDel's columns once. On a fresh grid, Columns(0) throws, the Catch swallows it and
    ''' setup continues; once columns exist, the guard exits.
    ''' </summary>
    Private Sub ini_DVDel()


        Try
            If (Not Me.DVDel.Columns(0) Is Nothing) Then Exit Sub
        Catch ex As Exception

        End Try

        With DVDel
            .AutoSize = False
            ' The new-row placeholder this adds is why saving uses Rows.Count - 2 and treats
            ' RowCount = 1 as empty.
            .AllowUserToAddRows = True
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            .BorderStyle = BorderStyle.None
            .RowHeadersVisible = False '是否显示左边的列头
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False '可选择单行

            .BackgroundColor = Color.White
            .DefaultCellStyle.SelectionBackColor = Color.SpringGreen
            .DefaultCellStyle.SelectionForeColor = Color.FromArgb(44, 90, 154)

            With DVDel
                ' Three columns: a hidden ID, the statement (read-only, edited through
                ' TextEditorControlDel) and an editable sort order.
                .Columns.AddRange(New DataGridViewColumn() {New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn, New DataGridViewTextBoxColumn})
                .Columns(0).Name = "ID"
                .Columns(1).Name = "删除语句"
                .Columns(2).Name = "排序"
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = False
            End With

        End With

    End Sub
    ''' <summary>
    ''' The two fractions add up to the whole width: a 600-pixel grid gives 500 and 100.
    ''' </summary>
    Private Sub setDVDelWidth()
        If mBooSize = False Then Exit Sub
        With DVDel
            .Columns.Item(0).Visible = False

            .Columns.Item(1).Width = .Width / 1.2
            .Columns.Item(2).Width = .Width / 6


        End With
    End Sub

    ''' <summary>
    ''' Loads TB_DEL rows for mUIID in BD_INDEX order. The table and field combos are set from the
    ''' first row only, when i is 1.
    ''' </summary>
    Private Sub DVDel_BindData()


        Dim ds As DataSet
        Dim i As Integer = 1
        Dim sSql As String = "select * from TB_DEL where BD_UIID='" & Replace(mUIID, "'", "''") & "' order by BD_INDEX"
        ds = AppDB.getDataSet(sysParams, sSql, G_WS)

        ' Clearing first keeps a reload from duplicating rows.
        Me.DVDel.Rows.Clear()

        If ds.Tables(0).Rows.Count > 0 Then
            Dim mdr2 As DataRow
            mdr2 = ds.Tables(0).Rows(0)

            For Each mdr2 In ds.Tables(0).Rows
                With DVDel.Rows
                    .Add(mdr2("BD_ID").ToString, _
                         mdr2("BD_SQL").ToString, _
                         mdr2("BD_INDEX").ToString)
                    If i = 1 Then
                        Me.ComboBoxDelTable.Text = mdr2("BD_TABLE").ToString
                        Me.ComboBoxDelField.Text = mdr2("BD_FIELD").ToString

                    End If
                    i = i + 1
                End With
            Next
        End If
        ' Lets setDVDelWidth run now that data has been loaded.
        mBooSize = True
        setDVDelWidth()


    End Sub

    ''' <summary>
    ''' Appends the editor's trimmed statement with an order of RowCount - 1. For example, two saved
    ''' rows plus the placeholder give "2". A blank editor adds nothing.
    ''' </summary>
    Private Sub Button30_Click(sender As System.Object, e As System.EventArgs) Handles Button30.Click
        'DVDel 添加行

        If TextEditorControlDel.Text.Trim = "" Then
            Exit Sub
        End If
        Try
            Me.DVDel.Rows.Add("", TextEditorControlDel.Text.Trim, (Me.DVDel.RowCount - 1).ToString)
            Me.DVDel.CurrentCell = Me.DVDel.Rows(Me.DVDel.Rows.Count - 1).Cells(1)


        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click
        'DVDel 删除行
        Try
            ' With no valid current row, nothing is removed. Removing the placeholder row throws,
            ' and the empty Catch swallows it.
            If Me.DVDel.CurrentCell.RowIndex < 0 Then
                Exit Sub
            End If
            Me.DVDel.Rows.RemoveAt(Me.DVDel.CurrentCell.RowIndex)
            Me.DVDel.CurrentCell = Me.DVDel.Rows(Me.DVDel.Rows.Count - 1).Cells(1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button28_Click(sender As System.Object, e As System.EventArgs) Handles Button28.Click
        DVDel_BindData()
    End Sub

    ''' <summary>
    ''' Saves DVDel as the complete TB_DEL set for mUIID.
    ''' </summary>
    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click
        '确定
        Try
            ' Saving replaces the whole set. Once the insert data is built, every TB_DEL row for
            ' this UIID is deleted and the grid rows are inserted again. If the grid holds only its new-row
            ' placeholder (RowCount = 1), the method exits here, so the saved set is left empty.
            If DVDel.RowCount = 1 Then
                DBBase.AppDB.DelData(sysParams, "TB_DEL", "", "", False, " and BD_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
                Exit Sub
            End If
            ' The button stays disabled until the Try ends and is re-enabled after it, whether or
            ' not the save worked.
            Me.Button31.Enabled = False
            Dim mPam(,) As String = Nothing
            ' One array row for each grid row except the placeholder, with five pairs each. For
            ' example, three statements plus the placeholder give Rows.Count 4 and mPam(0..2,
            ' 0..4).
            ReDim Preserve mPam(DVDel.Rows.Count - 2 _
                                      , 4)
            Dim K As Integer

            For K = 0 To DVDel.Rows.Count - 2

                ' A row whose statement cell is Nothing leaves its array slots unset.
                If DVDel.Rows(K).Cells(1).Value IsNot Nothing Then
                    mPam(K, 0) = "BD_UIID〓" & mUIID
                    mPam(K, 1) = "BD_SQL〓" & DVDel.Rows(K).Cells(1).Value.ToString
                    mPam(K, 2) = "BD_TABLE〓" & Me.ComboBoxDelTable.Text.Trim
                    mPam(K, 3) = "BD_FIELD〓" & Me.ComboBoxDelField.Text.Trim
                    ' A Nothing order cell throws here and goes to ShowStandardError. Because the
                    ' pairs are built before the delete, the stored rows are then left as they
                    ' were.
                    mPam(K, 4) = "BD_INDEX〓" & DVDel.Rows(K).Cells(2).Value.ToString
                End If
            Next
            DBBase.AppDB.DelData(sysParams, "TB_DEL", "", "", False, " and BD_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
            ' BD_ID is the key column for the inserted rows.
            DBBase.AppDB.AddNew(sysParams, "TB_DEL", "BD_ID", mPam, True, G_WS)

            MsgBox("应用保存成功!", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            ShowStandardError(ex, "Button31")

        End Try
        Me.Button31.Enabled = True

    End Sub

    ''' <summary>
    ''' Shows the clicked row's statement in the editor. The placeholder row's Nothing value throws,
    ''' and the editor keeps its text.
    ''' </summary>
    Private Sub DVDel_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVDel.CellClick
        '单击DVDel 显示TextEditorControlDel
        Try
            TextEditorControlDel.Text = DVDel.Rows(DVDel.CurrentCell.RowIndex).Cells(1).Value.ToString
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ComboBoxDelField_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxDelField.SelectedIndexChanged
        ' Unlike the grid overlays, a non-Nothing Tag is what lets this handler run.
        If ComboBoxDelField.Tag Is Nothing Then Exit Sub
        ' With table A, field B and TextBox2 holding 5, the result is: delete from A where B='5'.
        TextEditorControlDel.Text = "delete from " & ComboBoxDelTable.Text & " where " & _
        ComboBoxDelField.Text & "='" & TextBox2.Text.Trim & "'"
    End Sub

#End Region

#Region "基础信息"
    ''' <summary>
    ''' Button2 catches its own errors, so a failed save still lets this handler run the query.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            Button2_Click(sender, e)

            Dim sSQL As String = texteditor1.Text
            ' The editor text goes through getGdimValue before it is executed.
            Call getGdimValue(sSQL, "", "")
            If (Not mfrmMainBasicData Is Nothing) Then
                Dim dts As DataSet = AppDB.getDataSet(sysParams, sSQL, G_WS)
                ' The grid binds to the table's DefaultView, and the whole DataSet is kept in
                ' DVData.Tag.
                mfrmMainBasicData.DVData.DataSource = dts.Tables(0).DefaultView
                mfrmMainBasicData.DVData.Tag = dts
                ' The screen then reloads as its 刷新 does, listing the saved select through its own
                ' columns (captions, widths, tree), which its tree and edit panel read.
                mfrmMainBasicData.ButtonRefresh_Click(Nothing, Nothing)
            End If

            MsgBox("应用保存成功!", MsgBoxStyle.Information, "系统提示")
        Catch ex As Exception
            ShowStandardError(ex, "")

        End Try
    End Sub

    ''' <summary>
    ''' Writes the TB_SQL row keyed by BS_UID. An existing row is updated with six pairs; otherwise
    ''' a new row is inserted with BS_UID added, seven pairs in all.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        '保存基础数据

        Me.Button2.Enabled = False
        Try
            Dim sSql As String = "select BS_ID from TB_SQL where BS_UID='" & Replace(mUIID, "'", "''") & "'"
            Dim ds As DataSet = AppDB.getDataSet(sysParams, sSql, G_WS)
            ' Any existing row for this UID leads to an update instead of a second insert.
            If ds.Tables(0).Rows.Count > 0 Then

                Dim mPam(5) As String
                mPam(0) = "BS_SQL〓" & Me.texteditor1.Text
                mPam(1) = "BS_ROlE_ACTIVE〓" & Me.CheckBox1.Tag.ToString.Trim
                mPam(2) = "BS_ROlE_DEPT〓" & Me.ComboBoxObjectDept.Text.Trim
                mPam(3) = "BS_ROlE_PROJ〓" & Me.ComboBox2.Text.Trim
                mPam(4) = "BS_ROlE_HSS〓" & Me.ComboBox3.Text.Trim
                mPam(5) = "BS_ROlE_TEMPLATE〓" & Me.ComboBox4.Text.Trim

                DBBase.AppDB.UpdateData(sysParams, "TB_SQL", "BS_UID='" & Replace(mUIID, "'", "''") & "'", mPam, Nothing)



            Else

                Dim mPam(6) As String
                mPam(0) = "BS_UID〓" & mUIID
                mPam(1) = "BS_SQL〓" & Me.texteditor1.Text
                mPam(2) = "BS_ROlE_ACTIVE〓" & Me.CheckBox1.Tag.ToString.Trim
                mPam(3) = "BS_ROlE_DEPT〓" & Me.ComboBoxObjectDept.Text.Trim
                mPam(4) = "BS_ROlE_PROJ〓" & Me.ComboBox2.Text.Trim
                mPam(5) = "BS_ROlE_HSS〓" & Me.ComboBox3.Text.Trim
                mPam(6) = "BS_ROlE_TEMPLATE〓" & Me.ComboBox4.Text.Trim
                DBBase.AppDB.AddNew(sysParams, "TB_SQL", "BS_ID", mPam, True, G_WS)
            End If


        Catch ex As Exception
            ShowStandardError(ex, "")

        End Try
        Me.Button2.Enabled = True
    End Sub
#End Region

    ''' <summary>
    ''' Writes the chosen Y/N into the current cell of the grid that belongs to the selected tab,
    ''' found by the tab's caption text, and then hides the combo.
    ''' </summary>
    Private Sub ComboBoxYN_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ComboBoxYN.SelectedIndexChanged
        Try
            ' This reads as (Tag Is Nothing) = False, so the handler returns while the Tag is set
            ' during preloading.
            If ComboBoxYN.Tag Is Nothing = False Then Exit Sub
            Dim mStr As String = Me.tabControlMain.SelectedTab.Text
            Select Case mStr

                Case "显示设置"
                    DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Value = ComboBoxYN.Text
                    'LimitWidth = 0 自动调整宽度
                    DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex + 1).Value = "0"
                ' For DVNew only the current cell is changed; the neighbouring cell is left alone.
                Case "新增修改配置"
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxYN.Text

            End Select
            ComboBoxYN.Visible = False
        Catch ex As Exception

        End Try

    End Sub
End Class
