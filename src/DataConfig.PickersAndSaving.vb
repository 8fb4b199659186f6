' Each picker combo box writes its chosen value into the current cell of the grid behind the
' selected tab, found by the tab's caption, and then hides itself. The toolbar handlers add,
' remove, renumber and save rows in those grids. Every picker handler returns at once while its
' Tag is non-null, so setting Tag to any value stops its selection from being written back. The
' two save handlers turn each grid row except the trailing placeholder into "column〓value"
' strings, delete the rows stored for mUIID, and then insert the new set through DBBase.AppDB.
' Picker and list handlers swallow exceptions, while the two save handlers report theirs through
' ShowStandardError.
Imports System.Resources

Partial Public Class DataConfig
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Read by Button6_Click: any trimmed text other than "0" replaces the counted number of Y
    ''' rows. The text must parse as an integer, or CInt throws and the handler stops silently.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.ToolStripTextBox
    ''' <summary>
    ''' Disabled for the whole query save in Button8_Click and re-enabled on both the early-return
    ''' path and the normal path.
    ''' </summary>
    Friend WithEvents Button8 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' Disabled during the add/edit save in Button16_Click, and re-enabled after it by the same
    ''' pattern as Button8.
    ''' </summary>
    Friend WithEvents Button16 As System.Windows.Forms.ToolStripButton

#Region "下拉选择值"
    ''' <summary>
    ''' Items are read as "field|caption" text. The part before the bar goes into the current cell,
    ''' with getSigleFiledLang of it as the tooltip. On the display tab the part after the bar also
    ''' goes into column 10. Text without a bar makes Split(...)(1) throw, so the catch leaves the
    ''' picker visible.
    ''' </summary>
    Private Sub ComboBoxField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxField.SelectedIndexChanged
        Try
            If ComboBoxField.Tag IsNot Nothing Then Exit Sub
            Select Case tabControlMain.SelectedTab.Text
                Case "显示设置"
                    '显示配置面板
                    DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Value = ComboBoxField.Text.Trim().Split("|")(0)
                    ' The tooltip is recomputed from the same field name written on the line
                    ' above, so the cell and its tooltip always describe one field.
                    DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(ComboBoxField.Text.Trim().Split("|")(0))
                    ' Example: "CODE|Item code" puts CODE in the current cell and "Item code" in
                    ' column 10. "CODE| " trims to an empty caption, so the check below puts CODE
                    ' into column 10 instead.
                    DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(10).Value = ComboBoxField.Text.Trim().Split("|")(1).Trim()
                    Try
                        ' The inner Try keeps a null column-10 value from reaching the outer
                        ' catch. In that case the fallback is skipped, but the picker is still
                        ' hidden.
                        If DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(10).Value.ToString().Trim() = "" Then
                            DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(10).Value = ComboBoxField.Text.Trim().Split("|")(0).Trim()
                        End If
                    Catch ex As Exception

                    End Try

                Case "查询配置"
                    '查询面板
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxField.Text.Trim().Split("|")(0)
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(ComboBoxField.Text.Trim().Split("|")(0))
                Case "图表配置"
                    '图表配置
                    DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex).Value = ComboBoxField.Text.Trim().Split("|")(0)
                    DVChart.Rows(DVChart.CurrentCell.RowIndex).Cells(DVChart.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(ComboBoxField.Text.Trim().Split("|")(0))
                Case "新增修改配置"
                    '新增面板
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxField.Text.Trim().Split("|")(0)
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(ComboBoxField.Text.Trim().Split("|")(0))
            End Select
            ' Reached only when no exception occurred, so a failed write leaves the picker showing
            ' over the cell.
            ComboBoxField.Visible = False
        Catch ex As Exception

        End Try

    End Sub
    '=================================================================================================================================================
    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        Try
            If ComboBoxType.Tag IsNot Nothing Then Exit Sub
            Select Case tabControlMain.SelectedTab.Text
                Case "显示设置"
                    '显示配置面板
                    DVMtList.Rows(DVMtList.CurrentCell.RowIndex).Cells(DVMtList.CurrentCell.ColumnIndex).Value = ComboBoxType.Text
                Case "查询配置"
                    '查询面板
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxType.Text
                Case "新增修改配置"
                    '新增面板
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxType.Text
                    ' On the add/edit tab, choosing a type also sets a default display format in
                    ' column 9: "#,##0.00" for Number, "yyyy-MM-dd" for Date, and empty for any
                    ' other type. Button16_Click later saves column 9 as BN_FORMAT.
                    Select Case ComboBoxType.Text
                        Case "Number"
                            DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(9).Value = "#,##0.00"
                        Case "Date"
                            DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(9).Value = "yyyy-MM-dd"
                        Case Else
                            DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(9).Value = ""
                    End Select
            End Select
            ComboBoxType.Visible = False
        Catch ex As Exception

        End Try

    End Sub

    '刷新列表
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Column 4 of every row with "Y" in column 3 receives one shared number, and all other
        ' rows get "0". Example: three Y rows with TextBox1 "0" give each Y row "3". With TextBox1
        ' "5" they get "5".
        Try

            '计算有多少个选定的数值等于
            Dim numCount As Integer = 0
            ' The count covers rows 0 to Count-2, so the last row is not counted.
            For i As Integer = 0 To DVMtList.Rows.Count - 2
                '判定数值列是否有Y
                If DVMtList.Rows(i).Cells(3).Value.ToString() = "Y" Then
                    numCount += 1
                End If
            Next
            If TextBox1.Text.Trim() <> "0" Then
                numCount = CInt(TextBox1.Text.Trim())
            End If

            Dim numJS As Integer = 1
            ' This loop runs to Count-1, one row further than the counting loop above, so the last
            ' row's column 4 is also set.
            For i As Integer = 0 To DVMtList.Rows.Count - 1
                '判定数值列是否有Y
                If DVMtList.Rows(i).Cells(3).Value.ToString() = "Y" Then
                    DVMtList.Rows(i).Cells(4).Value = numCount.ToString()
                    numJS += 1
                Else
                    DVMtList.Rows(i).Cells(4).Value = "0"
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After removing the current row, the row that slid into the same index becomes current at
    ''' column 1. Example: removing row 2 of 5 makes the former row 3 current. Any failure here is
    ''' swallowed.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        Try
            If DVMtList.CurrentCell.RowIndex >= 0 Then
                Dim num As Integer = DVMtList.CurrentCell.RowIndex
                DVMtList.Rows.RemoveAt(DVMtList.CurrentCell.RowIndex)

                DVMtList.CurrentCell = DVMtList.Rows(num).Cells(1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    '清空列表
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        Try
            ' Runs only after a Yes in the confirmation box. Single quotes in mUIID are doubled
            ' for the SQL literal, so a'b becomes a''b. DVMtList_BindData then reloads the grid
            ' from the emptied store.
            If MsgBox("您确定要删除所有数据吗？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "系统提示") = MsgBoxResult.Yes Then
                DBBase.AppDB.DelData(modBas.sysParams, "TB_FIELD", "", "", False, " and BF_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
                DVMtList_BindData()
            End If
        Catch ex As Exception

        End Try
    End Sub

    '增加列表
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' New row defaults in column order: two empty cells, "Text", "Y", the last index of
            ' ComboBoxField's items (6 items give "5"), "white", "black", "N", empty, and
            ' DVMtList.RowCount as read before this row is added.
            DVMtList.Rows.Add(New Object() {"", "", "Text", "Y", (ComboBoxField.Items.Count - 1).ToString(), "white", "black", "N", "", DVMtList.RowCount})
            ' Moves the current cell to column 1 of the new last row, so editing can continue
            ' there.
            DVMtList.CurrentCell = DVMtList.Rows(DVMtList.Rows.Count - 1).Cells(1)
        Catch ex As Exception

        End Try
    End Sub

    '保存列表
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Runs Button5_Click first. mfrmMainBasicData is flagged with mBooSize and asked to
        ' startRunBG only when it is set.
        Button5_Click(sender, e)
        If mfrmMainBasicData IsNot Nothing Then
            mfrmMainBasicData.mBooSize = True
            mfrmMainBasicData.startRunBG()
        End If
    End Sub

    ''' <summary>
    ''' Checks the main form's TBQuery before saving, without clearing it if it is already checked,
    ''' and then performs the query save through Button8_Click.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If mfrmMainBasicData IsNot Nothing Then
            If mfrmMainBasicData.TBQuery.Checked = False Then
                mfrmMainBasicData.TBQuery.Checked = True
            End If
        End If
        Button8_Click(sender, e)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Button8.Enabled = False
        Try
            ' Saving with only the new-row placeholder clears this UI's saved query rows and
            ' shows no message. Otherwise the old rows are deleted only after the new ones are
            ' built, so a failure while building keeps them.
            If DVQuery.RowCount = 1 Then
                DBBase.AppDB.DelData(modBas.sysParams, "TB_QUERY", "", "", False, " and BQ_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
                Button8.Enabled = True
                Exit Sub
            End If
            Dim tArs(,) As String = Nothing
            ' Sized to one row per grid row minus the placeholder, with 14 values each. Example: 4
            ' grid rows give tArs(2,13), which is 3 rows × 14. ReDim Preserve on a Nothing array
            ' simply allocates.
            ReDim Preserve tArs(DVQuery.Rows.Count - 2, 13)

            For num As Integer = 0 To DVQuery.Rows.Count - 2
                If DVQuery.Rows(num).Cells(1).Value IsNot Nothing Then
                    ' Each value is the column name, the 〓 separator, then the cell text. Cells
                    ' 1–6 map in order to BQ_FIELD..BQ_DATA_TYPEID, cell 7 goes to BQ_INDEX and
                    ' cell 8 to BQ_LANG_GB. BQ_TABLE..BQ_DEFAULT are always written empty.
                    tArs(num, 0) = "BQ_UIID〓" & mUIID
                    tArs(num, 1) = "BQ_FIELD〓" & DVQuery.Rows(num).Cells(1).Value.ToString()
                    tArs(num, 2) = "BQ_FIELD_TYPE〓" & DVQuery.Rows(num).Cells(2).Value.ToString()
                    tArs(num, 3) = "BQ_COMPARE〓" & DVQuery.Rows(num).Cells(3).Value.ToString()
                    tArs(num, 4) = "BQ_CONTROL_TYPE〓" & DVQuery.Rows(num).Cells(4).Value.ToString()
                    tArs(num, 5) = "BQ_DATA_TYPE〓" & DVQuery.Rows(num).Cells(5).Value.ToString()
                    tArs(num, 6) = "BQ_DATA_TYPEID〓" & DVQuery.Rows(num).Cells(6).Value.ToString()
                    tArs(num, 7) = "BQ_TABLE〓"
                    tArs(num, 8) = "BQ_VALUE〓"
                    tArs(num, 9) = "BQ_NAME〓"
                    tArs(num, 10) = "BQ_QUERY〓"
                    tArs(num, 11) = "BQ_DEFAULT〓"
                    tArs(num, 12) = "BQ_INDEX〓" & DVQuery.Rows(num).Cells(7).Value.ToString()
                    tArs(num, 13) = "BQ_LANG_GB〓" & DVQuery.Rows(num).Cells(8).Value.ToString()
                End If
            Next
            ' Both the delete and the insert are scoped to mUIID. The delete filter uses the same
            ' quote-doubling as the other DelData calls in this file.
            DBBase.AppDB.DelData(modBas.sysParams, "TB_QUERY", "", "", False, " and BQ_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
            ' The whole row set goes in through one AddNew call, with BQ_ID given as the key
            ' column. The success box is shown only if this call returns without throwing.
            DBBase.AppDB.AddNew(modBas.sysParams, "TB_QUERY", "BQ_ID", tArs, True, modBas.G_WS)

            MsgBox("应用保存成功!", MsgBoxStyle.Information, "系统提示")

        Catch ex As Exception
            ShowStandardError(ex, "Button8_Click")
        End Try

        Button8.Enabled = True

    End Sub

    ''' <summary>
    ''' Writes the displayed text to the current cell and SelectedValue to the cell to its right, so
    ''' a name/id pair stays together. On the display tab nothing is written, but the picker still
    ''' hides. A null SelectedValue throws and leaves it visible.
    ''' </summary>
    Private Sub ComboBoxAssData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxAssData.SelectedIndexChanged
        Try
            If ComboBoxAssData.Tag IsNot Nothing Then Exit Sub
            Select Case tabControlMain.SelectedTab.Text
                Case "显示设置"
                    '显示配置面板

                Case "查询配置"
                    '查询面板
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxAssData.Text
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex + 1).Value = ComboBoxAssData.SelectedValue.ToString()
                Case "新增修改配置"
                    '新增面板
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxAssData.Text
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex + 1).Value = ComboBoxAssData.SelectedValue.ToString()
            End Select
            ComboBoxAssData.Visible = False
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Choosing a control type clears the cell to its right, so an id picked for the previous
    ''' control type is not kept with the new one.
    ''' </summary>
    Private Sub ComboBoxControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxControl.SelectedIndexChanged
        Try
            If ComboBoxControl.Tag IsNot Nothing Then Exit Sub
            Select Case tabControlMain.SelectedTab.Text
                Case "显示设置"
                    '显示配置面板

                Case "查询配置"
                    '查询面板
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxControl.Text
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex + 1).Value = ""
                Case "新增修改配置"
                    '新增面板
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxControl.Text
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex + 1).Value = ""
            End Select
            ComboBoxControl.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes into DVQuery whatever tab is selected, with no bar splitting and no tooltip.
    ''' </summary>
    Private Sub ComboBoxData_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxData.SelectedIndexChanged
        Try
            If ComboBoxData.Tag IsNot Nothing Then Exit Sub
            DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxData.Text
            ComboBoxData.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the query tab receives the chosen table name. On any other tab the picker just hides.
    ''' </summary>
    Private Sub ComboBoxTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxTable.SelectedIndexChanged
        Try
            If ComboBoxTable.Tag IsNot Nothing Then Exit Sub
            Select Case tabControlMain.SelectedTab.Text

                Case "查询配置"
                    '查询面板
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxTable.Text
            End Select
            ComboBoxTable.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike ComboBoxField, the whole text is used as the field name, with no bar splitting. It is
    ''' written into DVQuery regardless of tab, and the tooltip is looked up with getSigleFiledLang.
    ''' </summary>
    Private Sub CBFiled_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBFiled.SelectedIndexChanged
        Try
            If CBFiled.Tag IsNot Nothing Then Exit Sub
            DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = CBFiled.Text
            DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(CBFiled.Text)
            CBFiled.Visible = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After the removal the current cell jumps to column 1 of the last row, not to the row that
    ''' slid up. This is unlike Button18_Click.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Try
            If DVNew.CurrentCell.RowIndex >= 0 Then
                DVNew.Rows.RemoveAt(DVNew.CurrentCell.RowIndex)
                DVNew.CurrentCell = DVNew.Rows(DVNew.Rows.Count - 1).Cells(1)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves the add/edit grid first, then checks the main form's TBNew. DoEvents processes pending
    ''' window messages before this handler returns.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        Button16_Click(sender, e)
        If mfrmMainBasicData IsNot Nothing Then
            mfrmMainBasicData.TBNew.Checked = True
            System.Windows.Forms.Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Same delete-then-insert scheme as Button8_Click, applied to TB_NEW with 21 values per row.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Button16.Enabled = False
        Try
            ' Saving with only the new-row placeholder clears this UI's saved add/edit rows.
            ' Otherwise the old rows are deleted only after the new ones are built, so a failure
            ' while building keeps them.
            If DVNew.RowCount = 1 Then
                DBBase.AppDB.DelData(modBas.sysParams, "TB_NEW", "", "", False, " and BN_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
                Button16.Enabled = True
                Exit Sub
            End If
            Dim tArs(,) As String = Nothing
            ReDim Preserve tArs(DVNew.Rows.Count - 2, 20)
            Dim sFieldName As String
            For num As Integer = 0 To DVNew.Rows.Count - 2
                If DVNew.Rows(num).Cells(1).Value IsNot Nothing Then
                    ' BN_FIELD_NAME uses column 2 when it is non-empty, and falls back to the
                    ' field in column 1 otherwise. Example: field CODE with an empty column 2
                    ' saves BN_FIELD_NAME as CODE.
                    sFieldName = ""
                    If DVNew.Rows(num).Cells(2).Value.ToString() = "" Then
                        sFieldName = DVNew.Rows(num).Cells(1).Value.ToString()
                    Else
                        sFieldName = DVNew.Rows(num).Cells(2).Value.ToString()
                    End If

                    tArs(num, 0) = "BN_UIID〓" & mUIID
                    tArs(num, 1) = "BN_FIELD〓" & DVNew.Rows(num).Cells(1).Value.ToString()
                    tArs(num, 2) = "BN_FIELD_NAME〓" & sFieldName
                    tArs(num, 3) = "BN_FIELD_TYPE〓" & DVNew.Rows(num).Cells(3).Value.ToString()
                    tArs(num, 4) = "BN_CONTROL_TYPE〓" & DVNew.Rows(num).Cells(4).Value.ToString()
                    tArs(num, 5) = "BN_DATA_TYPE〓" & DVNew.Rows(num).Cells(5).Value.ToString()
                    tArs(num, 6) = "BN_DATA_TYPEID〓" & DVNew.Rows(num).Cells(6).Value.ToString()
                    tArs(num, 7) = "BN_EMPTY〓" & DVNew.Rows(num).Cells(7).Value.ToString()
                    tArs(num, 8) = "BN_DUPLICATE〓" & DVNew.Rows(num).Cells(8).Value.ToString()
                    tArs(num, 9) = "BN_FORMAT〓" & DVNew.Rows(num).Cells(9).Value.ToString()
                    tArs(num, 10) = "BN_TABLE〓"
                    tArs(num, 11) = "BN_VALUE〓"
                    tArs(num, 12) = "BN_NAME〓"
                    tArs(num, 13) = "BN_QUERY〓"
                    tArs(num, 14) = "BN_DEFAULT〓"
                    tArs(num, 15) = "BN_INDEX〓" & DVNew.Rows(num).Cells(10).Value.ToString()
                    ' These three values come from the panel's combo boxes rather than the row, so
                    ' every saved row carries the same object table and keys. Note that BN_MODIFY
                    ' is read from cell 12 and BN_LANG_GB from cell 11.
                    tArs(num, 16) = "BN_OBJECT_TABLE〓" & ComboBoxNewTable.Text
                    tArs(num, 17) = "BN_OBJECT_KEY〓" & ComboBoxNewKey.Text
                    tArs(num, 18) = "BN_MODIFY_KEY〓" & ComboBoxModfield.Text
                    tArs(num, 19) = "BN_MODIFY〓" & DVNew.Rows(num).Cells(12).Value.ToString()
                    tArs(num, 20) = "BN_LANG_GB〓" & DVNew.Rows(num).Cells(11).Value.ToString()
                End If
            Next
            DBBase.AppDB.DelData(modBas.sysParams, "TB_NEW", "", "", False, " and BN_UIID='" & Replace(mUIID, "'", "''") & "'", Nothing)
            DBBase.AppDB.AddNew(modBas.sysParams, "TB_NEW", "BN_ID", tArs, True, modBas.G_WS)

            MsgBox("应用保存成功!", MsgBoxStyle.Information, "系统提示")

        Catch ex As Exception
            ShowStandardError(ex, "Button16_Click")
        End Try
        Button16.Enabled = True
    End Sub
    ''' <summary>
    ''' On the add/edit tab this writes its own text and clears the cell to its right, mirroring
    ''' ComboBoxControl for DVNew.
    ''' </summary>
    Private Sub ComboBoxNewControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxNewControl.SelectedIndexChanged
        Try
            If ComboBoxNewControl.Tag IsNot Nothing Then Exit Sub
            Select Case tabControlMain.SelectedTab.Text
                Case "显示设置"
                    '显示配置面板

                Case "查询配置"
                    '查询面板
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex).Value = ComboBoxControl.Text
                    DVQuery.Rows(DVQuery.CurrentCell.RowIndex).Cells(DVQuery.CurrentCell.ColumnIndex + 1).Value = ""
                Case "新增修改配置"
                    '新增面板
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxNewControl.Text
                    DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex + 1).Value = ""
            End Select
            ComboBoxNewControl.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes only the part before the bar into DVNew, whatever tab is selected. Unlike the
    ''' display-tab branch of ComboBoxField, it fills no caption column.
    ''' </summary>
    Private Sub ComboBoxNewField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxNewField.SelectedIndexChanged
        Try
            If ComboBoxNewField.Tag IsNot Nothing Then Exit Sub

            '新增面板
            DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).Value = ComboBoxNewField.Text.Trim().Split("|")(0)
            DVNew.Rows(DVNew.CurrentCell.RowIndex).Cells(DVNew.CurrentCell.ColumnIndex).ToolTipText = getSigleFiledLang(ComboBoxNewField.Text.Trim().Split("|")(0))
            ComboBoxNewField.Visible = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only delegates to Button26_Click with the same sender and arguments.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Button26_Click(sender, e)

    End Sub

    ''' <summary>
    ''' The body is empty, so content clicks in DVMtList do nothing in this handler.
    ''' </summary>
    Private Sub DVMtList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DVMtList.CellContentClick

    End Sub

#End Region
End Class
